''' <summary>
''' The event memory and the course of a lesson: clearing the screen, praise, errors, the
''' passage from one exercise to the next, and the grid positions.
''' </summary>
Module ExerciseSession

    ' the current event: field k is read with True in position k
    Private evento(19) As Object

    ''' <summary>
    ''' With True (or Si) in a position, returns the field of the current event kept there: 12 the
    ''' kind ("inizio", "ok", "f", "t" a typed key), 14 the mouse event, 9 the control's name, 8 the
    ''' buttons or the typed character, 15 and 16 the pointer in the form's pixels. Reads
    ''' change nothing. Called with no True, it stores a new event made of the arguments given.
    ''' </summary>
    Public Function memorizza(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing,
                              Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing,
                              Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing,
                              Optional a10 As Object = Nothing, Optional a11 As Object = Nothing, Optional a12 As Object = Nothing,
                              Optional a13 As Object = Nothing, Optional a14 As Object = Nothing, Optional a15 As Object = Nothing,
                              Optional a16 As Object = Nothing, Optional a17 As Object = Nothing, Optional a18 As Object = Nothing,
                              Optional a19 As Object = Nothing) As Object
        Dim a() As Object = {Nothing, a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14, a15, a16, a17, a18, a19}
        For k = 1 To 19
            If TypeOf a(k) Is Boolean AndAlso a(k) Then Return evento(k)
        Next
        evento = a
        Return Nothing
    End Function

    ''' <summary>
    ''' Clears the exercise area: every control but the lesson frame is hidden and reset.
    ''' </summary>
    Public Sub scarica_es()
        For Each c As Control In MainForm.Controls
            If Not cornice(c) Then
                c.Visible = False
                c.Text = ""
                c.Tag = Nothing
                c.Enabled = True
                c.ResetBackColor()
                c.ResetForeColor()
                If TypeOf c Is PictureBox Then CType(c, PictureBox).Image = Nothing
                If TypeOf c Is TextBox Then CType(c, TextBox).ReadOnly = False
            End If
        Next
        N_PUNTI = 0
        prep_la.n_l1 = 0
        prep_la.n_lt = 0
        prep_fraz.n_fraz = 0
        MainForm.BackgroundImage = Nothing
    End Sub

    ''' <summary>
    ''' Clears the whole lesson: the exercise area, the frame, the event memory and the lesson's
    ''' counters.
    ''' </summary>
    Public Sub scarica_tutto()
        scarica_es()
        For Each c As Control In MainForm.Controls
            If cornice(c) Then c.Visible = False
        Next
        memorizza(, , , , , , , , , , , "")
        Array.Clear(eserc, 0, eserc.Length)
        esercx = 0
        [Variant] = 0
        sotto_es = 0
        sotto_sotto_es = 0
        Counter = 0
    End Sub

    Private Function cornice(c As Control) As Boolean
        With MainForm
            Return c Is .inizio Or c Is .ok Or c Is .conta_es Or c Is .t_spieg Or c Is .ReturnButton
        End With
    End Function

    ''' <summary>
    ''' The answer is right: says so in the explanation panel.
    ''' </summary>
    Public Sub esatto()
        MainForm.t_spieg.BackColor = Color.LightGreen
        MainForm.t_spieg.Text = "Right!"
    End Sub

    ''' <summary>
    ''' The answer is wrong: says so, and the pupil tries again.
    ''' </summary>
    Public Sub errore()
        MainForm.t_spieg.BackColor = Color.LightPink
        MainForm.t_spieg.Text = "Wrong: try again." & vbCrLf & vbCrLf & prep_cons.sugg
    End Sub

    ''' <summary>
    ''' Ends the current Variant and builds the next one: [Variant] runs through eserc(esercx), then
    ''' esercx up to ult_eserc, skipping exercises with eserc 0. After the last one the lesson is over.
    ''' </summary>
    Public Sub fine()
        [Variant] = [Variant] + 1
        Do While [Variant] > eserc(esercx)
            esercx = esercx + 1
            [Variant] = 1
            ' a new exercise starts on an empty area
            scarica_es()
            If esercx > ult_eserc Then Exit Do
        Loop
        sotto_es = 1
        sotto_sotto_es = 1
        If esercx > ult_eserc Then
            ' the lesson is over: Return goes to the menu
            sotto_es = 0
            prep_cons.p_cons1("The lesson is over. Press 'Return' to go back to the menu.")
            MainForm.t_spieg.Visible = False
            MainForm.conta_es.Visible = False
            MainForm.inizio.Visible = False
            MainForm.ok.Visible = False
            MainForm.ReturnButton.Focus()
            Exit Sub
        End If
        prep_cons.suggerimento(prep_cons.sugg)
        memorizza(, , , , , , , , , , , "inizio")
        entrata.ritorno()
    End Sub

    ''' <summary>
    ''' x of the k-th cell (0-based, row by row) of a grid of nr rows and nc columns.
    ''' </summary>
    Public Function calc_posx(x0 As Object, dx As Object, nr As Object, nc As Object) As Object
        Dim x(nr * nc - 1) As Integer
        For k = 0 To UBound(x)
            x(k) = x0 + (k Mod nc) * dx
        Next
        Return x
    End Function

    ''' <summary>
    ''' y of the k-th cell (0-based, row by row) of a grid of nr rows and nc columns.
    ''' </summary>
    Public Function calc_posy(y0 As Object, dy As Object, nr As Object, nc As Object) As Object
        Dim y(nr * nc - 1) As Integer
        For k = 0 To UBound(y)
            y(k) = y0 + (k \ nc) * dy
        Next
        Return y
    End Function

End Module
