''' <summary>
''' Checkers of typed answers.
''' </summary>
Module attiva_scrivi

    ' the answers, the boxes in order with their texts, the length of the answer's place and
    ' of the part after, the current card and what is already in it
    Private risp As Object
    Private caselle_s As New List(Of TextBox)
    Private testi As New List(Of String)
    Private posto As New List(Of Integer)
    Private coda As New List(Of Integer)
    Private maiuscole As Boolean
    Private carta As Integer
    Private scritto As String

    Public Sub att_scrivi_tab_t_3(risposte As Object, indici As Object, caselle As Object, flag As Object)
        scrivi_tab(risposte, indici, caselle, Nothing, Nothing, False)
    End Sub

    Public Sub att_scrivi_tab_ucase_t_3(risposte As Object, indici As Object, caselle As Object, flag As Object)
        scrivi_tab(risposte, indici, caselle, Nothing, Nothing, True)
    End Sub

    ' the answer replaces the lung ".." characters before the last Len(dopo(k))
    Public Sub att_scrivi_tab_mezzo_t_6(Optional risposte As Object = Nothing, Optional indici As Object = Nothing, Optional caselle As Object = Nothing, Optional dopo As Object = Nothing, Optional lung As Object = Nothing, Optional flag As Object = Nothing)
        scrivi_tab(risposte, indici, caselle, dopo, lung, False)
    End Sub

    ''' <summary>
    ''' The answers, in order, into the boxes caselle(indici(k)): key by key, a wrong key is an error
    ''' and is not written; Enter on a finished box goes to the next one.
    ''' </summary>
    Private Sub scrivi_tab(risposte As Object, indici As Object, caselle As Object, dopo As Object, lung As Object, ucase As Boolean)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                risp = risposte
                maiuscole = ucase
                caselle_s.Clear()
                testi.Clear()
                posto.Clear()
                coda.Clear()
                For k = 0 To UBound(risposte)
                    Dim c As TextBox = caselle(indici(k))
                    c.ReadOnly = True
                    caselle_s.Add(c)
                    testi.Add(c.Text)
                    posto.Add(If(dopo Is Nothing, 0, elem(lung, k)))
                    coda.Add(If(dopo Is Nothing, 0, Len(elem(dopo, k))))
                Next
                attiva.arma()
                carta = 0
                prossima()
            Case 2
                Dim c As TextBox = caselle_s(carta)
                If ev = "t" Then
                    Dim tasto As String = ExerciseSession.memorizza(, , , , , , , True)
                    Dim atteso As String = risp(carta)
                    If tasto < " " Then Exit Sub
                    If Len(scritto) >= Len(atteso) OrElse Not uguale(tasto, Mid(atteso, Len(scritto) + 1, 1)) Then
                        ExerciseSession.errore()
                        c.BackColor = Color.LightPink
                        Exit Sub
                    End If
                    scritto = Left(atteso, Len(scritto) + 1)
                    c.BackColor = Color.White
                    prep_cons.suggerimento(prep_cons.sugg)
                    Dim t = testi(carta)
                    c.Text = Left(t, Len(t) - coda(carta) - posto(carta)) & scritto & Right(t, coda(carta))
                ElseIf ev = "ok" Then
                    If scritto <> risp(carta) Then
                        ExerciseSession.errore()
                        Exit Sub
                    End If
                    c.BackColor = Color.LightGreen
                    carta = carta + 1
                    If carta < caselle_s.Count Then
                        prossima()
                    Else
                        attiva.giusta()
                    End If
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    Private Sub prossima()
        scritto = ""
        caselle_s(carta).BackColor = Color.White
        caselle_s(carta).Focus()
    End Sub

    ' the non-breaking hyphen and the decimal point can also be typed as "-" and ","
    Private Function uguale(tasto As String, atteso As String) As Boolean
        If maiuscole Then Return UCase(tasto) = UCase(atteso)
        Return tasto = atteso Or (atteso = ChrW(&H2011) And tasto = "-") Or (atteso = "." And tasto = ",")
    End Function

    ' an answer typed freely in the box t2_t(indice): any of the given forms counts
    Public Sub att_scrivi_etich_mult_t2_2(risposte As Object, indice As Object)
        scrivi_etich(risposte, t2_t(indice))
    End Sub

    ' the number typed freely in the box
    Public Sub att_scrivi_etich_t_3(numero As Object, flag As Object, casella As Object)
        scrivi_etich({CStr(numero)}, casella)
    End Sub

    ''' <summary>
    ''' The pupil types freely in the box; 'Enter' compares the text, without spaces, with each of
    ''' the accepted forms.
    ''' </summary>
    Private Sub scrivi_etich(forme As Object, casella As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                risp = forme
                caselle_s.Clear()
                caselle_s.Add(casella)
                casella.ReadOnly = False
                attiva.arma()
                casella.Focus()
            Case 2
                If ev <> "ok" Then Exit Sub
                If Array.IndexOf(risp, Replace(caselle_s(0).Text, " ", "")) < 0 Then
                    ExerciseSession.errore()
                    caselle_s(0).BackColor = Color.LightPink
                    caselle_s(0).Focus()
                    Exit Sub
                End If
                caselle_s(0).BackColor = Color.LightGreen
                attiva.giusta()
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

End Module
