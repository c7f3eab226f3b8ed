''' <summary>
''' Lesson 12, the tenths and hundredths boards again: tenths and hundredths coloured with the
''' mouse, read on the boards, and compared.
''' </summary>
Module Intervention12

    ''' <summary>
    ''' Choose picks by [Variant] from three texts and three counts. Choose returns Nothing when its
    ''' index is outside the list, so [Variant] must stay within 1 to 3, as eserc(1) = 3 sets.
    ''' </summary>
    Private Sub esercizio01()
        ' 3, 7 and 10 tenths: the last variant colors the whole tablet
        colora_tavoletta(Choose([Variant], "Color 3 tenths of this tablet and then press 'Enter'.", "Color 7 tenths of this tablet.", "Color 10 tenths of this tablet."), False, Choose([Variant], 3, 7, 10))
    End Sub

    ''' <summary>
    ''' Same colouring routine with centesimi True, so the pupil works on the hundred-cell board.
    ''' </summary>
    Private Sub esercizio02()
        ' 25, 40, 5 hundredths
        colora_tavoletta(Choose([Variant], "Color 25 hundredths of this tablet and then press 'Enter'.", "Color 40 hundredths of this tablet.", "Color 5 hundredths of this tablet."), True, Choose([Variant], 25, 40, 5))
    End Sub

    ''' <summary>
    ''' Reading exercise: both boards come already coloured, and the pupil types their combined
    ''' value on one card.
    ''' </summary>
    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Write in the yellow card the number represented by the colored part of the two tablets and then press 'Enter'.", 110, 14, 12, 8, True, spieg_scrivi_tab_t_3, 1)
                    ' the tenths tablet on the left and the hundredths one on the right, colored
                    ' together: 0.6 and 0.35 make 0.95, 0.2 and 0.07 make 0.27
                    p_tavolette_dec(50, 150, 1, 1, 200, 20, 250, 250, Choose([Variant], 0.6, 0.2), Color.Cyan)
                    p_tavolette_cent(300, 150, 1, 1, 20, 20, 250, 250, Choose([Variant], 0.35, 0.07), Color.Cyan)
                    prep_tx.p_t8({50}, {120}, {""}, {220}, {450}, {Color.Yellow}, {Color.Black}, {New Font("arial", 20 * rsh, FontStyle.Bold)})
                    ' With only one card, the single expected string is paired with index 1. The
                    ' expected values use a point as the decimal separator.
                    att_scrivi_tab_t_3({Choose([Variant], "0.95", "0.27")}, {1}, t8_t, True)
                End If
            Case Is > 1
                ' Later steps call the same routine with zeros; the expected text exists only in
                ' the step 1 call.
                att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Comparison exercise with one Yes or No answer per variant, two variants as eserc(4) = 2
    ''' sets.
    ''' </summary>
    Private Sub esercizio04()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    ' 3/10 and 30/100 cover the same part; 5/10 and 5/100 do not
                    p_cons8(Choose([Variant], "The first tablet shows 3 tenths, the second 30 hundredths. Is the colored part the same?", "The first tablet shows 5 tenths, the second 5 hundredths. Is the colored part the same?"), 110, 14, 12, 8, True, "", 2)
                    p_tavolette_dec(50, 150, 1, 1, 200, 20, 250, 250, Choose([Variant], 0.3, 0.5), Color.Cyan)
                    p_tavolette_cent(300, 150, 1, 1, 20, 20, 250, 250, Choose([Variant], 0.3, 0.05), Color.Cyan)
                    ' Choice 1 is "Yes, it is the same." and choice 2 is "No, it is not.".
                    SetupChoices({40}, {200}, calc_posx(50, 250, 1, 2), calc_posy(450, 40, 1, 2), 14, {"Yes, it is the same.", "No, it is not."})
                    ' Variant 1 expects choice 1, since 0.3 and 0.3 colour the same part. Variant
                    ' 2 expects choice 2, since 0.5 is ten times 0.05.
                    att_risposta_c(Choose([Variant], 1, 2), True)
                End If
            Case Is > 1
                att_risposta_c(0, 0)
        End Select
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

    ''' <summary>
    ''' A board of tenths, or of hundredths, to colour: the pupil colours with the left button held and
    ''' clears with the right; 'Enter' checks that quante strips are coloured.
    ''' </summary>
    Private Sub colora_tavoletta(consegna As String, centesimi As Boolean, quante As Integer)
        ' serie and celle are chosen together: the hundredths board l3_t with 100 cells, or the
        ' tenths board l2_t with 10. The loop and the final count both rely on that pairing.
        Dim serie() As Label = If(centesimi, l3_t, l2_t)
        Dim celle = If(centesimi, 100, 10)
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8(consegna, 110, 14, 12, 8, True, "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button.", 2)
                    ' Both boards start with fill 0 and white, so no cell is cyan when the check
                    ' later counts cyan cells.
                    If centesimi Then p_tavolette_cent(150, 150, 1, 1, 25, 25, 300, 300, 0, Color.White)
                    If Not centesimi Then p_tavolette_dec(150, 150, 1, 1, 250, 25, 300, 300, 0, Color.White)
                    ' Cells are indexed from 1. Each gets the "marcato" tag that step 2 checks
                    ' before recolouring, so a control without the tag keeps its colour.
                    For CardIndex = 1 To celle
                        serie(CardIndex).Enabled = False
                        serie(CardIndex).Tag = "marcato"
                    Next
                    ' The start button is emptied and disabled, while the ok button is shown and
                    ' focused. Pressing 'Enter' therefore clicks ok, as a focused WinForms button
                    ' does.
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    ' Moving straight to step 2 sends every later event to the painting and
                    ' checking branch.
                    sotto_es = 2
                End If
            Case 2
                ' This result is used as the key into MainForm.Controls, so it must name the
                ' control the event concerns.
                Dim cella = memorizza(, , , , , , , , True)
                ' An event whose result is "mouseup" leaves every colour unchanged; only events
                ' passing both tests paint.
                If memorizza(, , , , , , , , , , , True) = "f" And memorizza(, , , , , , , , , , , , , True) <> "mouseup" Then
                    If MainForm.Controls.Item(cella).Tag = "marcato" Then
                        ' The left button paints cyan and the right button restores white. White,
                        ' not transparent, matches the starting fill, so cleared cells drop out of
                        ' the count.
                        If memorizza(, , , , , , , True) = MouseButtons.Left Then MainForm.Controls.Item(cella).BackColor = Color.Cyan
                        If memorizza(, , , , , , , True) = MouseButtons.Right Then MainForm.Controls.Item(cella).BackColor = Color.White
                    End If
                End If
                If memorizza(, , , , , , , , , , , True) = "ok" Then
                    ' Skip(1) leaves out index 0, and Take(celle) covers cells 1 to celle. The
                    ' count must equal quante exactly: with quante 3, colouring 4 tenths fails
                    ' just as colouring 2 does.
                    If serie.Skip(1).Take(celle).Count(Function(c) c.BackColor = Color.Cyan) <> quante Then
                        errore()
                    Else
                        esatto()
                        ' After a correct answer the exercise goes on through step 3, where an
                        ' "inizio" result calls fine().
                        p_inizio(3, True)
                    End If
                End If
            Case 3
                If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
        End Select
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

    Public Sub prep_int()
        ' The values 3, 3, 2 and 2 equal the number of items each Choose in exercises 1 to 4
        ' selects from.
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 2
        eserc(4) = 2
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
        ' With ult_eserc 4, the counter shows 3 at the first exercise and 0 at the fourth.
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
