''' <summary>
''' The explanations shown beside the exercises, one for each kind of answer.
''' </summary>
Module prep_testo

    ''' <summary>
    ''' Each field holds the instructions for one kind of answer; as Strings they stay Nothing until
    ''' prep_testi runs, so it has to be called before any of them is shown.
    ''' </summary>
    Public spieg_abaco, spieg_ass, spieg_ass_im, spieg_cal_vel, spieg_cerchi_sett, spieg_graf_ok As String
    Public spieg_linea_spezz, spieg_operaz, spieg_scrivi, spieg_scrivi_tab_mezzo_t_6, spieg_scrivi_tab_t_3 As String
    Public spieg_spost_im, spieg_spost_im_ins1_ok As String

    ''' <summary>
    ''' Assigns every field declared above, one line each, so a new explanation needs both a field
    ''' and a line here; calling it again only writes the same texts once more.
    ''' </summary>
    Public Sub prep_testi()
        ' The timed drill: LessonTests.TooSlowRestartsTheDrill checks that the column starts again
        ' once the time has run out, as this text promises.
        spieg_cal_vel = "Type the answer in the white box and press 'Enter' to go to the next box. Go down the column to the last box before the time runs out. A wrong answer must be corrected before you can go on; if time runs out, the column starts again."
        spieg_scrivi_tab_t_3 = "Type on the highlighted card. Every typing error is recorded immediately and the writing does not continue until the required character is pressed. When a card is completed you must press 'Enter' to move to the next one."
        spieg_scrivi_tab_mezzo_t_6 = "Type the missing value where the dots are, then press 'Enter' to move to the next card."
        spieg_scrivi = "Type in the highlighted cell and press 'Enter', then go on along the row."
        ' Goes with the grid built by prep_operaz, where the checker takes the digits from right
        ' to left and a comma typed after a digit puts the point in that digit's own square.
        spieg_operaz = "Write the operation digit by digit where the red cursor is: the results go from right to left. Put the decimal point when the console asks for it and follow its messages."
        spieg_ass = "Drag each green card beside the yellow card it belongs to, holding down the left mouse button. A card in the wrong place goes back."
        spieg_ass_im = "Drag the green cards into the central column, each in its right place, holding down the left mouse button. A card in the wrong place goes back."
        spieg_spost_im_ins1_ok = "Drag each card into its set, into the common part of both sets, or outside them, then press 'Enter'."
        spieg_spost_im = "Drag each sentence onto its block of the diagram, then press 'Enter'."
        spieg_cerchi_sett = "Click a sector of a circle to colour it, click it again to clear it, then press 'Enter'."
        spieg_abaco = "Click a rod to add a bead to it, click with the right button to take one away, then press 'Enter'."
        spieg_graf_ok = "Raise or lower the current bar with the mouse until it reaches its value, then press 'Enter'. Do the bars one by one, from left to right."
        spieg_linea_spezz = "Click the vertices one after the other and close the figure on the first one. Correct using the space bar, which removes the last point, then press 'Enter'."
    End Sub

End Module
