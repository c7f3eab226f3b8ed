''' <summary>
''' Text boxes: cards and cells where the pupil types.
''' </summary>
Module prep_tx

    Public Sub p_t(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
    End Sub

    Public Sub p_t8(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
    End Sub

    Public Sub p_t4(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
    End Sub

    Public Sub p_t1_10(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
    End Sub

    Public Sub p_t_7(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
    End Sub

    Public Sub p_t_7_bis(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
    End Sub

    Public Sub p_t2_7(larg As Object, alt As Object, x As Object, y As Object, col_sfondo As Object, testi As Object, dim_car As Object)
    End Sub

    Public Sub p_p1_t_2(alt As Object, larg As Object, x As Object, y As Object, modo As Object, a6 As Object, col_sfondo As Object, immagini As Object)
    End Sub

    Public Sub p_testo3_7(x As Object, y As Object, testi As Object, caratteri As Object, pennelli As Object)
    End Sub

    Public Sub p_testo3_8(x As Object, y As Object, testi As Object, caratteri As Object, pennelli As Object)
    End Sub

End Module
