''' <summary>
''' Choice tiles (CardTiles).
''' </summary>
Module prep_cb

    ' the numbered gray tiles
    Public Sub SetupChoices(alt As Object, larg As Object, x As Object, y As Object, dim_car As Object, testi As Object)
        p_c(alt, larg, testi, x, y, {Color.LightGray}, {New Font("Arial", dim_car * rsh, FontStyle.Bold)})
    End Sub

    ' CardTiles(1..n), one per text: the answers' keys are these indices
    Public Sub p_c(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, caratteri As Object)
        prep_tx.caselle(CardTiles, 1, alt, larg, testi, x, y, col_sfondo, {Color.Black}, caratteri)
        For k = 1 To UBound(CardTiles)
            CardTiles(k).TextAlign = ContentAlignment.MiddleCenter
            If k > UBound(testi) + 1 Then CardTiles(k).Visible = False
        Next
    End Sub

End Module
