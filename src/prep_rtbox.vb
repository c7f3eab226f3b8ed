''' <summary>
''' The text of a word problem.
''' </summary>
Module prep_rtbox

    Public Sub p_rtb(alt As Object, larg As Object, x As Object, y As Object, col_sfondo As Object, chiave As Object, fine_testo As Object)
    End Sub

End Module
