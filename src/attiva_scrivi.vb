''' <summary>
''' Checkers of typed answers.
''' </summary>
Module attiva_scrivi

    Public Sub att_scrivi_tab_t_3(risposte As Object, indici As Object, caselle As Object, flag As Object)
    End Sub

    Public Sub att_scrivi_tab_ucase_t_3(risposte As Object, indici As Object, caselle As Object, flag As Object)
    End Sub

    Public Sub att_scrivi_tab_mezzo_t_6(Optional risposte As Object = Nothing, Optional indici As Object = Nothing, Optional caselle As Object = Nothing, Optional dopo As Object = Nothing, Optional lung As Object = Nothing, Optional flag As Object = Nothing)
    End Sub

    Public Sub att_scrivi_etich_mult_t2_2(risposte As Object, indice As Object)
    End Sub

    Public Sub att_scrivi_etich_t_3(numero As Object, flag As Object, casella As Object)
    End Sub

End Module
