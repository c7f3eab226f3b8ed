''' <summary>
''' Checkers of answers chosen by clicking.
''' </summary>
Module att_risp

    Public Sub att_risposte_c(chiavi As Object, Optional grassetto As Object = Nothing)
    End Sub

    Public Sub att_risposta_c(chiave As Object, grassetto As Object)
    End Sub

    Public Sub att_risposte_l1(chiavi As Object, flag As Object)
    End Sub

    Public Sub att_risposte_im(immagini As Object, chiavi As Object, a3 As Object, a4 As Object)
    End Sub

End Module
