''' <summary>
''' Screen -5: the pupil types a lesson's number and confirms to open it.
''' </summary>
Module int_codice

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        InterventionMinus1.schermata("Code" & vbCrLf & "Type the number of a lesson and press 'Enter'.")
        prep_tx.p_t2_7({150}, {50}, {205}, {250}, {Color.White}, {""}, 24)
        MainForm.ok.Visible = True
        MainForm.ok.Enabled = True
        t2_t(1).Focus()
    End Sub

    Public Sub ritorno_int()
        ' Goes on only when memorizza, called with its twelfth argument set, returns "ok"; any
        ' other result leaves the screen as it is.
        If ExerciseSession.memorizza(, , , , , , , , , , , True) <> "ok" Then Exit Sub
        Dim numero = Trim(t2_t(1).Text)
        Dim n As Integer
        If numero = "" Then
            prep_cons.p_cons1("Code" & vbCrLf & "Type the number of a lesson first.")
        ElseIf Not Integer.TryParse(numero, n) OrElse n < 1 OrElse n > 60 Then
            ' Covers text that is not a whole number, or a number outside 1..60: "7a" and "61"
            ' both get this message, and the pupil stays on this screen.
            prep_cons.p_cons1("Code" & vbCrLf & "There is no lesson " & numero & ": the lessons go from 1 to 60.")
        Else
            ' The accepted number is stored in n_intervento before comincia runs.
            n_intervento = n
            comincia()
        End If
    End Sub

End Module
