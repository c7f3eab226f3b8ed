''' <summary>
''' Runs a series of polygon exercises. ritorno picks the exercise procedure from esercx, and each
''' procedure branches on the shared Variant and sotto_es values to decide what to show or grade. In
''' sub-step 1, an exercise builds its screen only when memorizza returns "inizio". Later sub-steps
''' either call the answer routine again, or, for the drawing exercises, grade the drawn polygon
''' once memorizza returns "ok". prep_int must run before ritorno: it fills eserc with values that
''' match the Variant cases each exercise handles (8 for exercise 3, 6 for exercises 4 and 5, 1 for
''' exercises 1, 2 and 6, 0 for exercises 7 to 12), sets ult_eserc to 6, and resets the counters
''' before calling prep_intervento.
''' </summary>
Module ExerciseFlow


    ''' <summary>
    ''' Exercise 1 has a single variant. Sub-step 1 places eight polygon images with an empty yellow
    ''' label under each and registers the expected concave-angle counts. Any later sub-step calls
    ''' att_scrivi_tab_t_3 with four zeros instead of the answers.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim pfx, pfy, p As Object
                        Dim t4mg, t4mg1, t4t, t4n As Object
                        Dim t4cf, t4cf1, t4t1, t4d As Object
                        Dim tp_immagini, im1 As Object
                        ' memorizza is called with only its twelfth argument set to True. The
                        ' setup below runs only when it returns "inizio", so any other result
                        ' leaves this sub-step doing nothing.
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        If stato = "inizio" Then
                            p_cons8("Observe the interior angles of these polygons. How many concave angles does each of these polygons have? Write it on the yellow label below each one (remember that an angle is concave if it is greater than 180 degrees, that is, greater than a straight angle).", 140, 14, 12, 8, True, spieg_scrivi_tab_t_3, 2)
                            ' New Integer(0) {} is a one-element Integer array holding 0, passed
                            ' as the last argument of p_im2.
                            tp_immagini = New Integer(0) {}
                            ' The last two arguments, 2 and 4, multiply to 8, the number of images
                            ' in p. The label positions below use the same 2 and 4 with offsets of
                            ' 29 in x (1 to 30) and 10 in y (300 to 310).
                            pfx = calc_posx(1, 140, 2, 4)
                            pfy = calc_posy(300, 200, 2, 4)
                            im1 = {1}
                            ' Images 321 to 328. Their order fixes which label position 1 to 8
                            ' belongs to which polygon, and t4t below relies on that order.
                            p = {321, 322, 323, 324, 325, 326, 327, 328}
                            p_im2(pfx, pfy, p, im1, tp_immagini)
                            t4cf = {Color.Black}
                            ' The font size is scaled by rsh, so with rsh = 1 the labels use
                            ' 14-point bold Arial.
                            t4d = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            t4mg1 = {50}
                            t4mg = {30}
                            pfx = calc_posx(30, 140, 2, 4)
                            pfy = calc_posy(310, 200, 2, 4)
                            t4cf1 = {Color.Yellow}
                            ' Eight empty strings make all labels start blank, and their count
                            ' must equal the eight label positions.
                            t4t1 = {"", "", "", "", "", "", "", ""}
                            p_t4(t4mg, t4mg1, t4t1, pfx, pfy, t4cf1, t4cf, t4d)
                            ' t4n and t4t are parallel: label n expects t4t(n - 1). For example,
                            ' label 2 expects "2", label 6 expects "3" and label 8 expects "0".
                            t4n = {1, 2, 3, 4, 5, 6, 7, 8}
                            t4t = {"1", "2", "0", "0", "2", "3", "0", "0"}
                            att_scrivi_tab_t_3(t4t, t4n, t4_t, True)
                        End If
                    ' Every sub-step above 1 lands here, and the answers registered in sub-step 1
                    ' are not passed again.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub


    ''' <summary>
    ''' Exercise 2 shows sixteen polygon images on a 4 by 4 position grid and registers which clicks
    ''' count as correct. Later sub-steps call att_risposte_im with zeros.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim pfx, pfy, p, mg As Object
                        Dim im As Object
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        If stato = "inizio" Then
                            ' Unlike exercises 1 and 6, the seventh argument here is a literal
                            ' explanation string rather than a spieg_ variable.
                            p_cons8("If a polygon has one or more concave angles, then it is a concave polygon; if instead all the angles are convex, then it is a convex polygon. Which of these polygons are concave? Indicate it with a click.", 110, 14, 12, 8, True, "If the clicked polygon is the correct one, a green line appears below it; if it is not correct, then a red line appears.", 1)
                            mg = New Integer(0) {}
                            pfx = calc_posx(10, 140, 4, 4)
                            pfy = calc_posy(200, 120, 4, 4)
                            ' im holds 0.8 here, where exercise 1 passed {1} in the same argument
                            ' position.
                            im = {0.8}
                            ' Sixteen images, 321 to 336, matching the 4 x 4 passed to calc_posx
                            ' and calc_posy.
                            p = {321, 322, 323, 324, 325, 326, 327, 328, 329, 330, 331, 332, 333, 334, 335, 336}
                            p_im2(pfx, pfy, p, im, mg)
                            ' mg is reused: after serving as the one-element array for p_im2, it
                            ' becomes the list of clickable positions 1 to 16.
                            mg = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                            ' p is reused as well and now lists the nine positions accepted as
                            ' correct. Positions 3, 4, 7, 8, 9, 13 and 14 are the ones treated as
                            ' wrong.
                            p = {1, 2, 5, 6, 10, 11, 12, 15, 16}
                            att_risposte_im(mg, p, True, True)
                        End If
                    Case Is > 1
                        att_risposte_im(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 3 asks for a polygon drawn as a broken line, under one of eight requirements chosen
    ''' by Variant, and grades it in sub-step 2. A correct drawing moves on to the Case 4 branch.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim cons As Object
                        ' scarica_es runs before the new instruction and drawing sheet are
                        ' created.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' Exactly one of these eight assignments fires, because the outer Case
                            ' only admits Variant 1 to 8. The same eight strings are repeated in
                            ' the error message further down, so both lists must change together.
                            If [Variant] = 1 Then cons = "Draw a polygon with one concave angle and then press 'Enter'."
                            If [Variant] = 2 Then cons = "Draw a polygon with two concave angles."
                            If [Variant] = 3 Then cons = "Draw a polygon with three concave angles."
                            If [Variant] = 4 Then cons = "Draw a concave polygon."
                            If [Variant] = 5 Then cons = "Draw a convex polygon."
                            If [Variant] = 6 Then cons = "Draw a convex polygon with 5 sides."
                            If [Variant] = 7 Then cons = "Draw a concave polygon with 6 sides."
                            If [Variant] = 8 Then cons = "Draw a concave polygon with 7 sides."
                            p_cons8(cons, 90, 18, 10, 1, True, spieg_linea_spezz, 1)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightSeaGreen, True)
                            ' In setup, att_linea_spezz receives 3, 3 and black. Sub-step 2 calls
                            ' it with zeros before reading memorizza.
                            att_linea_spezz(3, 3, Color.Black)
                        End If
                    Case 2
                        att_linea_spezz(0, 0, 0)
                        If memorizza(, , , , , , , , , , , True) = "ok" Then
                            ' With one point or none, no grading happens, so neither errore nor
                            ' esatto runs and sotto_es stays unchanged.
                            If N_PUNTI > 1 Then
                                Dim pol_convesso, dim_ang, somma_ang, figura_convessa As Object
                                Dim ang_conc As Object
                                Dim tipo_oraria As Object
                                ' Both val_fig_polig and val_fig_polig_conv receive 5 * rs.
                                ' pol_convesso is required to be True in every variant except 5
                                ' and 6, which check only figura_convessa.
                                pol_convesso = val_fig_polig(5 * rs)
                                dim_ang = calc_fig_ang()
                                somma_ang = calc_fig_somma_ang()
                                figura_convessa = val_fig_polig_conv(5 * rs)
                                ' The side count equals the number of angles; for example, an
                                ' upper bound of 5 gives 6 sides.
                                Dim numero_lati As Object = UBound(dim_ang) + 1
                                ' The angle sum decides which side the angles were measured on. If
                                ' the sum lies within 2 degrees of (n - 2) * 180, the angles are
                                ' taken as interior ("oraria"). For example, a pentagon summing to
                                ' 540 is "oraria", while one summing to 1260 (5 * 360 - 540) is
                                ' "a_oraria".
                                If Math.Abs(somma_ang - (UBound(dim_ang) + 1 - 2) * 180) < 2 Then tipo_oraria = "oraria"
                                ' This test is the exact complement of the previous one, so for
                                ' any finite sum exactly one of the two strings is assigned.
                                If Math.Abs(somma_ang - (UBound(dim_ang) + 1 - 2) * 180) >= 2 Then tipo_oraria = "a_oraria"
                                ' ang_conc starts as Nothing, which late-bound addition treats as
                                ' 0, so the first concave angle makes it 1.
                                For CardIndex = 0 To UBound(dim_ang)
                                    If tipo_oraria = "oraria" Then
                                        ' An angle of exactly 180 is straight, not concave.
                                        If dim_ang(CardIndex) > 180 Then ang_conc += 1
                                    End If
                                Next CardIndex
                                ' For "a_oraria", each measured angle is the outside of an
                                ' interior one, so a value below 180 marks a concave corner; a
                                ' measured 120 stands for an interior 240.
                                For CardIndex = 0 To UBound(dim_ang)
                                    If tipo_oraria = "a_oraria" Then
                                        If dim_ang(CardIndex) < 180 Then ang_conc += 1
                                    End If
                                Next CardIndex
                                Dim corretto As Object
                                ' Variants 1 to 3 need pol_convesso True and exactly 1, 2 or 3
                                ' concave angles, so a drawing with two concave angles fails
                                ' Variant 1.
                                If [Variant] = 1 Then
                                    If pol_convesso = True And ang_conc = 1 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 2 Then
                                    If pol_convesso = True And ang_conc = 2 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 3 Then
                                    If pol_convesso = True And ang_conc = 3 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                ' Variant 4 ignores both side count and concave-angle count; it
                                ' needs pol_convesso True and figura_convessa False.
                                If [Variant] = 4 Then
                                    If pol_convesso = True And figura_convessa = False Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                ' Variant 5 checks only figura_convessa, so pol_convesso plays no
                                ' part here.
                                If [Variant] = 5 Then
                                    If figura_convessa = True Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                ' Variant 6 adds an exact count of 5 sides to the Variant 5 test,
                                ' so a convex hexagon fails it.
                                If [Variant] = 6 Then
                                    If figura_convessa = True And numero_lati = 5 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                ' Variants 7 and 8 combine the Variant 4 test with an exact side
                                ' count of 6 or 7, so a concave hexagon fails Variant 8.
                                If [Variant] = 7 Then
                                    If pol_convesso = True And figura_convessa = False And numero_lati = 6 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 8 Then
                                    If pol_convesso = True And figura_convessa = False And numero_lati = 7 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                ' On a wrong answer, the ok control on MainForm is disabled and
                                ' sotto_es is set to 2, so the next pass returns to this grading
                                ' branch.
                                If corretto <> True Then
                                    errore()
                                    Dim s1 As Object

                                    If [Variant] = 1 Then s1 = "Draw a polygon with one concave angle and then press 'Enter'."
                                    If [Variant] = 2 Then s1 = "Draw a polygon with two concave angles."
                                    If [Variant] = 3 Then s1 = "Draw a polygon with three concave angles."
                                    If [Variant] = 4 Then s1 = "Draw a concave polygon."
                                    If [Variant] = 5 Then s1 = "Draw a convex polygon."
                                    If [Variant] = 6 Then s1 = "Draw a convex polygon with 5 sides."
                                    If [Variant] = 7 Then s1 = "Draw a concave polygon with 6 sides."
                                    If [Variant] = 8 Then s1 = "Draw a concave polygon with 7 sides."

                                    ' vbCr puts the repeated instruction on a new line after the
                                    ' error text.
                                    p_cons3_2("Wrong: correct using the space bar." + vbCr + s1, 100, 12)
                                    MainForm.ok.Enabled = False
                                    sotto_es = 2
                                End If
                                If corretto = True Then
                                    esatto()
                                    ' On success, p_inizio receives 4, the same number as the Case
                                    ' 4 branch below, where fine runs once memorizza returns
                                    ' "inizio".
                                    p_inizio(4, True)
                                End If

                            End If
                        End If
                    Case 4
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 4 uses the same drawing setup and polygon analysis as exercise 3 but grades only
    ''' the side count, from 3 sides for Variant 1 up to 8 for Variant 6.
    ''' </summary>
    Private Sub esercizio04()

        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim cons As Object
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            If [Variant] = 1 Then cons = "Draw any triangle and then press 'Enter'."
                            If [Variant] = 2 Then cons = "Draw any quadrilateral, that is, a polygon with 4 sides."
                            If [Variant] = 3 Then cons = "Draw any pentagon, that is, a polygon with 5 sides."
                            If [Variant] = 4 Then cons = "Draw any hexagon, that is, a polygon with 6 sides."
                            If [Variant] = 5 Then cons = "Draw any heptagon, that is, a polygon with 7 sides."
                            If [Variant] = 6 Then cons = "Draw any octagon, that is, a polygon with 8 sides."
                            p_cons8(cons, 90, 18, 10, 1, True, spieg_linea_spezz, 1)
                            p_foglio_dis_6(510, 560, 0, 91, Color.Yellow, True)
                            att_linea_spezz(3, 3, Color.Black)
                        End If
                    Case 2
                        Dim es_ok As Object
                        ' Unlike exercise 3, sub-step 2 passes 3, 3 and black to att_linea_spezz
                        ' again before reading memorizza.
                        att_linea_spezz(3, 3, Color.Black)
                        es_ok = memorizza(, , , , , , , , , , , True)
                        If es_ok = "ok" Then
                            ' corretto is declared outside the N_PUNTI test. With one point or
                            ' none it stays Nothing, so neither the error path nor the success
                            ' path runs.
                            Dim corretto As Object

                            If N_PUNTI > 1 Then
                                Dim pol_convesso, dim_ang, somma_ang, figura_convessa As Object
                                Dim ang_conc As Object
                                Dim tipo_oraria As Object
                                pol_convesso = val_fig_polig(5 * rs)
                                dim_ang = calc_fig_ang()
                                somma_ang = calc_fig_somma_ang()
                                figura_convessa = val_fig_polig_conv(5 * rs)
                                Dim numero_lati As Object = UBound(dim_ang) + 1
                                If Math.Abs(somma_ang - (UBound(dim_ang) + 1 - 2) * 180) < 2 Then tipo_oraria = "oraria"
                                If Math.Abs(somma_ang - (UBound(dim_ang) + 1 - 2) * 180) >= 2 Then tipo_oraria = "a_oraria"
                                For CardIndex = 0 To UBound(dim_ang)
                                    If tipo_oraria = "oraria" Then
                                        If dim_ang(CardIndex) > 180 Then ang_conc += 1
                                    End If
                                Next CardIndex
                                For CardIndex = 0 To UBound(dim_ang)
                                    If tipo_oraria = "a_oraria" Then
                                        If dim_ang(CardIndex) < 180 Then ang_conc += 1
                                    End If
                                Next CardIndex

                                ' Each Variant v requires pol_convesso True and exactly v + 2
                                ' sides; for example, Variant 4 needs 6 sides.
                                If [Variant] = 1 Then
                                    If pol_convesso = True And numero_lati = 3 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 2 Then
                                    If pol_convesso = True And numero_lati = 4 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 3 Then
                                    If pol_convesso = True And numero_lati = 5 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 4 Then
                                    If pol_convesso = True And numero_lati = 6 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 5 Then
                                    If pol_convesso = True And numero_lati = 7 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If
                                If [Variant] = 6 Then
                                    If pol_convesso = True And numero_lati = 8 Then
                                        corretto = True
                                    Else
                                        corretto = False
                                    End If
                                End If


                                ' The error path sits inside the N_PUNTI test, while the success
                                ' test below sits outside it and reads the same corretto.
                                If corretto <> True Then
                                    errore()
                                    Dim s1 As Object
                                    If [Variant] = 1 Then s1 = "Draw any triangle and then press 'Enter'."
                                    If [Variant] = 2 Then s1 = "Draw any quadrilateral, that is, a polygon with 4 sides."
                                    If [Variant] = 3 Then s1 = "Draw any pentagon, that is, a polygon with 5 sides."
                                    If [Variant] = 4 Then s1 = "Draw any hexagon, that is, a polygon with 6 sides."
                                    If [Variant] = 5 Then s1 = "Draw any heptagon, that is, a polygon with 7 sides."
                                    If [Variant] = 6 Then s1 = "Draw any octagon, that is, a polygon with 8 sides."

                                    p_cons3_2("Wrong: correct using the space bar." + vbCr + s1, 100, 12)
                                    MainForm.ok.Enabled = False
                                    ' Setting sotto_es to 2 keeps the next pass in this grading
                                    ' branch until the drawing is accepted.
                                    sotto_es = 2
                                End If
                            End If
                            If corretto = True Then

                                esatto()
                                p_inizio(4, True)
                            End If

                        End If
                    Case 4
                        ' Reached after p_inizio(4, True) on success; fine runs only when
                        ' memorizza returns "inizio".
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 5 shows twenty polygon images and, depending on Variant, accepts clicks only on the
    ''' polygons with one side count.
    ''' </summary>
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim cons As Object
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        If stato = "inizio" Then

                            If [Variant] = 1 Then cons = "Among these polygons, indicate the PENTAGONS (there are 2) and then press 'Enter'."
                            If [Variant] = 2 Then cons = "Among these polygons, indicate the QUADRILATERALS (there are 3)."
                            If [Variant] = 3 Then cons = "Among these polygons, indicate the HEXAGONS (there are 4)."
                            If [Variant] = 4 Then cons = "Among these polygons, indicate the TRIANGLES (there are 2)."
                            If [Variant] = 5 Then cons = "Among these polygons, indicate the HEPTAGONS (there is 1)."
                            If [Variant] = 6 Then cons = "Among these polygons, indicate the OCTAGONS (there are 6)."
                            p_cons8(cons, 110, 14, 12, 8, True, "If the clicked polygon is the correct one, a green line appears below it; if it is not correct, then a red line appears.", 1)
                            Dim mg As Object
                            Dim pfx, pfy, p, im As Object
                            mg = New Integer(0) {}
                            ' The last two arguments, 4 and 5, multiply to 20, the number of
                            ' images 321 to 340 in p.
                            pfx = calc_posx(10, 110, 4, 5)
                            pfy = calc_posy(200, 120, 4, 5)
                            im = {0.7}
                            p = {321, 322, 323, 324, 325, 326, 327, 328, 329, 330, 331, 332, 333, 334, 335, 336, 337, 338, 339, 340}
                            p_im2(pfx, pfy, p, im, mg)
                            ' After p_im2 has placed the images, each of pt(1) to pt(20) is
                            ' brought to the front.
                            For CardIndex = 1 To 20
                                pt(CardIndex).bringtofront
                            Next
                            mg = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}
                            ' The correct lists have 2, 3, 4, 2, 1 and 6 entries for Variants 1 to
                            ' 6, matching the counts stated in the instructions above.
                            If [Variant] = 1 Then p = {1, 12}
                            If [Variant] = 2 Then p = {3, 9, 17}
                            If [Variant] = 3 Then p = {2, 7, 8, 10}
                            If [Variant] = 4 Then p = {4, 13}
                            If [Variant] = 5 Then p = {18}
                            If [Variant] = 6 Then p = {5, 14, 15, 16, 19, 20}
                            att_risposte_im(mg, p, True, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps rebuild the same mg and p lists and pass them to
                        ' att_risposte_im, unlike exercises 1, 2 and 6, which pass zeros. These
                        ' two tables must therefore stay identical to the ones above.
                        Dim mg, p As Object
                        mg = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}
                        If [Variant] = 1 Then p = {1, 12}
                        If [Variant] = 2 Then p = {3, 9, 17}
                        If [Variant] = 3 Then p = {2, 7, 8, 10}
                        If [Variant] = 4 Then p = {4, 13}
                        If [Variant] = 5 Then p = {18}
                        If [Variant] = 6 Then p = {5, 14, 15, 16, 19, 20}
                        att_risposte_im(mg, p, True, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 6 shows six cyan reference labels pairing each polygon name with its side count,
    ''' then six polygon images with empty yellow labels, and registers the expected names.
    ''' </summary>
    Private Sub esercizio06()


        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim pfx, pfy, p, r As Object
                        Dim cf, cf0 As Object
                        Dim d As Object
                        Dim mg, mg0 As Object
                        Dim t, t_t, numeri As Object
                        Dim im0 As Object
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        If stato = "inizio" Then
                            p_cons8("Each polygon, based on the number of its sides, is given a different name. Write the name of each of these polygons on the yellow labels. To help yourself, read the blue labels.", 100, 14, 12, 8, True, spieg_scrivi_tab_t_3, 1)
                            Dim l_bordo As Object = {2}
                            im0 = {1}
                            cf = {Color.Red}
                            d = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            mg0 = {170}
                            mg = {30}
                            ' The last two arguments, 2 and 3, multiply to six positions, one for
                            ' each string in t.
                            pfx = calc_posx(1, 185, 2, 3)
                            pfy = calc_posy(120, 40, 2, 3)
                            cf0 = {Color.Cyan}
                            t = {"triangle = 3 sides", "quadrilateral = 4 sides", "pentagon = 5 sides", "hexagon = 6 sides", "heptagon = 7 sides", "octagon = 8 sides"}
                            p_l(mg, mg0, t, pfx, pfy, cf0, d, l_bordo, im0, cf)

                            ' im0 switches from the {1} array used by p_l to a one-element Integer
                            ' array for p_im2.
                            im0 = New Integer(0) {}
                            pfx = calc_posx(30, 180, 2, 3)
                            pfy = calc_posy(350, 200, 2, 3)
                            ' r = {1, 2} is passed where exercises 1 and 2 passed a single-value
                            ' array.
                            r = {1, 2}
                            ' The order of these six images must follow the order of the expected
                            ' names in t_t below.
                            p = {321, 324, 328, 329, 338, 339}
                            p_im2(pfx, pfy, p, r, im0)
                            cf = {Color.Black}
                            d = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            mg0 = {150}
                            mg = {30}
                            ' The label positions are offset from the image positions by -10 in x
                            ' (30 to 20) and +10 in y (350 to 360).
                            pfx = calc_posx(20, 180, 2, 3)
                            pfy = calc_posy(360, 200, 2, 3)
                            cf0 = {Color.Yellow}
                            t_t = {"", "", "", "", "", ""}
                            p_t4(mg, mg0, t_t, pfx, pfy, cf0, cf, d)

                            numeri = {1, 2, 3, 4, 5, 6}
                            ' Position n expects t_t(n - 1), so position 1 expects "pentagon" and
                            ' position 2 expects "triangle".
                            t_t = {"pentagon", "triangle", "hexagon", "quadrilateral", "heptagon", "octagon"}
                            att_scrivi_tab_t_3(t_t, numeri, t4_t, True)
                        End If
                    Case Is > 1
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

    ''' <summary>
    ''' If MainForm.ReturnButton is hidden, only p_schermo runs. If it is visible, n_intervento is
    ''' reset to 0 and scarica_tutto runs before ritorno re-enters the current exercise.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 8
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc = 6, so ritorno displays 5 on exercise 1 and 0 on exercise 6.
        ult_eserc = 6
        esercx = 1
        ' Variant, sotto_es and sotto_sotto_es restart at 1 and Counter at 0 before
        ' prep_intervento runs.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' A public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Before dispatching, MainForm.conta_es is set to ult_eserc - esercx.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.TEXT = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, and nothing is called.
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
