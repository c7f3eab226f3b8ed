''' <summary>
''' Boards of tenths and hundredths, and fractions.
''' </summary>
Module prep_fraz

    Public Sub p_tavolette_dec(x As Object, y As Object, ncol As Object, nrig As Object, larg As Object, alt As Object, passo_x As Object, passo_y As Object, valore As Object, colore As Object)
    End Sub

    Public Sub p_tavolette_cent(x As Object, y As Object, ncol As Object, nrig As Object, larg As Object, alt As Object, passo_x As Object, passo_y As Object, valore As Object, colore As Object)
    End Sub

    Public Sub p_fraz_t7(x As Object, y As Object, larg As Object, alt As Object, numeratore As Object, denominatore As Object, col_sfondo As Object, carattere As Object, col_testo As Object)
    End Sub

End Module
