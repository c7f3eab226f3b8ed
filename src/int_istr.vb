''' <summary>
''' Screen -6: how the program is used, with the lessons' own explanations.
''' </summary>
Module int_istr

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        ' Only a title is given here, with no instruction line, unlike the other screens.
        InterventionMinus1.schermata("Instructions")
        ' Joins twelve paragraphs with an empty line between each. Most of them take in the shared
        ' spieg_ strings, so changing one of those strings changes this page as well.
        prep_rtbox.mostra_testo(470, 560, 0, 120, Color.White, String.Join(vbCrLf & vbCrLf, {
            "Choose a lesson in the menu ('Lessons'), or by its number ('Code'). Every lesson has its instruction at the top and an explanation on the right.",
            "Start and Continue: 'Start', or the 'Enter' key, begins the lesson; after a right answer 'Continue', or 'Enter', goes on to the next exercise. Where the 'OK' button is shown, 'Enter' presses it to check the answer; a wrong answer is told on the right, and you try again.",
            "Return: leaves the lesson and goes back to the menu; on the other screens it goes back to the first screen.",
            "Typing in boxes: " & spieg_scrivi_tab_t_3 & " " & spieg_scrivi_tab_mezzo_t_6,
            "Column operations: " & spieg_operaz,
            "Timed columns: " & spieg_cal_vel,
            "Choosing tiles: click every right tile or card; a right one turns green, a wrong one red.",
            "Dragging cards: " & spieg_ass & " " & spieg_spost_im_ins1_ok & " " & spieg_spost_im,
            "Colouring: to colour the strips of a tablet, move the pointer over them while holding down the left mouse button; to remove the colour, hold down the right button. " & spieg_cerchi_sett,
            "The abacus: " & spieg_abaco,
            "Charts: " & spieg_graf_ok,
            "Drawing: " & spieg_linea_spezz}))
    End Sub

    ''' <summary>
    ''' Left empty, so a call here has no effect on this screen.
    ''' </summary>
    Public Sub ritorno_int()
    End Sub

End Module
