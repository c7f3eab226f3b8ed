''' <summary>
''' The grid of a column operation.
''' </summary>
Module prep_operaz

    Public Sub p_operaz(x As Object, y As Object, larg As Object, alt As Object, ncol As Object, nrig As Object, testo As Object, colonne As Object, righe As Object, lin_col As Object, lin_rig As Object, lin_lung As Object, dim_car As Object, tipo As Object)
    End Sub

End Module
