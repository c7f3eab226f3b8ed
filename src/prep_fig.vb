''' <summary>
''' Figures on the drawing sheet MainForm.p, the abacus, charts, pictures and cards.
''' </summary>
Module prep_fig

    Public Sub p_foglio_dis_6(alt As Object, larg As Object, x As Object, y As Object, colore As Object, riempi As Object)
    End Sub

    Public Sub p_pol(x As Object, y As Object, colore1 As Object, colore2 As Object, spessore As Object)
    End Sub

    Public Sub p_pol_bis(x As Object, y As Object, colore As Object, spessore As Object)
    End Sub

    Public Sub p_sett_circ_pol(x As Object, y As Object, r As Object, n As Object, colore As Object, k As Object)
    End Sub

    Public Sub p_pol_reg(xc As Object, yc As Object, linea As Object, riempi As Object, spessore As Object, lato As Object, nlati As Object, rot As Object)
    End Sub

    Public Sub p_pol_reg_vuoto(xc As Object, yc As Object, linea As Object, riempi As Object, spessore As Object, lato As Object, nlati As Object, rot As Object)
    End Sub

    Public Sub p_reticolo(x As Object, y As Object, dx As Object, dy As Object, nrig As Object, ncol As Object, a7 As Object, a8 As Object, colore As Object, spessore As Object)
    End Sub

    Public Sub p_cerchio_sett_2(x As Object, y As Object, r As Object, sett As Object, riempi As Object)
    End Sub

    Public Sub p_2elliss(xa As Object, xb As Object, ya As Object, yb As Object, alt_a As Object, alt_b As Object, larg_a As Object, larg_b As Object, col_a As Object, col_b As Object, spessore As Object)
    End Sub

    ''' <summary>
    ''' Two columns of cards, one row each: the first column in l2_t(1..), the second, to be dragged
    ''' beside it, in l2_t(31..).
    ''' </summary>
    Public Sub p_ass_vert_l2_12(x_a As Object, y_a As Object, larg_a As Object, larg_b As Object, alt As Object, x_b As Object, passo As Object, dim_car As Object, parole_a As Object, parole_b As Object, col_a As Object, col_b As Object)
        Dim f = {New Font("Arial", dim_car * rsh, FontStyle.Bold)}
        Dim al = {ContentAlignment.MiddleCenter}
        Dim bordo = {BorderStyle.FixedSingle}
        prep_la.etichette(l2_t, 1, {alt}, {larg_a}, parole_a, {x_a}, ExerciseSession.calc_posy(y_a, passo, UBound(parole_a) + 1, 1), f, al, bordo, {Color.Black}, col_a)
        prep_la.etichette(l2_t, 31, {alt}, {larg_b}, parole_b, {x_b}, ExerciseSession.calc_posy(y_a, passo, UBound(parole_b) + 1, 1), f, al, bordo, {Color.Black}, col_b)
    End Sub

    Public Sub p_im(alt As Object, larg As Object, x As Object, y As Object, immagini As Object, modo As Object, puls_am As Object)
    End Sub

    Public Sub p_im2(x As Object, y As Object, immagini As Object, scala As Object, tipo As Object)
    End Sub

    Public Sub p_abaco(larg As Object, alt As Object, x As Object, y As Object, aste_int As Object, aste_dec As Object, numero As Object)
    End Sub

    Public Sub abaco_rappr_num(immagini As Object, aste_int As Object, aste_dec As Object, numero As Object)
    End Sub

    Public Sub p_graf(a1 As Object, valori As Object, a3 As Object, a4 As Object, a5 As Object, colori As Object, didascalie As Object, numcol As Object, spazio As Object, rot As Object, altef As Object, limfr As Object, pos As Object)
    End Sub

    Public Sub p_graf2(a1 As Object, valori As Object, a3 As Object, a4 As Object, a5 As Object, colori As Object, note As Object, a8 As Object, a9 As Object, a10 As Object, a11 As Object, a12 As Object, a13 As Object)
    End Sub

    Public Sub p_carte(pos As Object, li As Object, sc As Object, ndx As Object, nsx As Object, dinx As Object, dsta As Object, numeri As Object)
    End Sub

    Public Function val_fig_polig(tol As Object) As Boolean
        Return False
    End Function

    Public Function val_fig_polig_conv(tol As Object) As Boolean
        Return False
    End Function

    Public Function calc_fig_ang() As Object
        Return New Double() {}
    End Function

    Public Function calc_fig_somma_ang() As Double
        Return 0
    End Function

End Module
