''' <summary>
''' Choice tiles (CardTiles).
''' </summary>
Module prep_cb

    Public Sub SetupChoices(alt As Object, larg As Object, x As Object, y As Object, dim_car As Object, testi As Object)
    End Sub

    Public Sub p_c(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, caratteri As Object)
    End Sub

End Module
