''' <summary>
''' Labels: cards, questions and headings.
''' </summary>
Module prep_la

    Public Sub p_l1_11(alt As Object, larg As Object, testi As Object, x As Object, y As Object, caratteri As Object, a7 As Object, a8 As Object, col_testo As Object, col_sfondo As Object)
    End Sub

    Public Sub p_l(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, caratteri As Object, bordi As Object, allinea As Object, col_testo As Object)
    End Sub

    Public Sub p_l2_7(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
    End Sub

    Public Sub p_nome_ins(xa As Object, ya As Object, xb As Object, yb As Object, colore As Object)
    End Sub

End Module
