''' <summary>
''' Boards of tenths and hundredths, and fractions.
''' </summary>
Module prep_fraz

    ' the fractions written: scarica_es resets them
    Public n_fraz As Integer

    ''' <summary>
    ''' ncol x nrig tablets of 10 strips larg x alt, one every passo_x, passo_y: tablet b (from 0) is
    ''' l2_t(b * 10 + 1 .. b * 10 + 10); the first valore * 10 strips are coloured.
    ''' </summary>
    Public Sub p_tavolette_dec(x As Object, y As Object, ncol As Object, nrig As Object, larg As Object, alt As Object, passo_x As Object, passo_y As Object, valore As Object, colore As Object)
        tavolette(l2_t, 1, x, y, ncol, nrig, larg, alt, passo_x, passo_y, Math.Round(valore * 10), colore)
    End Sub

    ' as above, with tablets of 10 x 10 squares in l3_t(b * 100 + 1 .. b * 100 + 100)
    Public Sub p_tavolette_cent(x As Object, y As Object, ncol As Object, nrig As Object, larg As Object, alt As Object, passo_x As Object, passo_y As Object, valore As Object, colore As Object)
        tavolette(l3_t, 10, x, y, ncol, nrig, larg, alt, passo_x, passo_y, Math.Round(valore * 100), colore)
    End Sub

    Private Sub tavolette(serie() As Label, colonne As Integer, x As Integer, y As Integer, ncol As Integer, nrig As Integer, larg As Integer, alt As Integer, passo_x As Integer, passo_y As Integer, colorate As Integer, colore As Color)
        Dim celle = 10 * colonne
        For i = 1 To UBound(serie)
            Dim b = (i - 1) \ celle
            Dim k = (i - 1) Mod celle
            With serie(i)
                .Visible = b < ncol * nrig
                If .Visible Then
                    .Bounds = New Rectangle((x + (b Mod ncol) * passo_x + (k Mod colonne) * larg) * rs, (y + (b \ ncol) * passo_y + (k \ colonne) * alt) * rsh, larg * rs, alt * rsh)
                    .Text = ""
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = If(i <= colorate, colore, Color.White)
                    .BringToFront()
                End If
            End With
        Next
    End Sub

    ' a fraction: the numerator t7_t(2k - 1) over the denominator t7_t(2k), split by lin_t(k)
    Public Sub p_fraz_t7(x As Object, y As Object, larg As Object, alt As Object, numeratore As Object, denominatore As Object, col_sfondo As Object, carattere As Object, col_testo As Object)
        n_fraz = n_fraz + 1
        prep_tx.caselle(t7_t, 2 * n_fraz - 1, {alt}, {larg}, {numeratore, denominatore}, {x}, {y, y + alt}, {col_sfondo}, {col_testo}, {carattere})
        t7_t(2 * n_fraz - 1).TextAlign = HorizontalAlignment.Center
        t7_t(2 * n_fraz).TextAlign = HorizontalAlignment.Center
        With lin_t(n_fraz)
            .BackColor = col_testo
            .Bounds = New Rectangle(x * rs, (y + alt) * rsh - 1, larg * rs, 3)
            .Visible = True
            .BringToFront()
        End With
    End Sub

End Module
