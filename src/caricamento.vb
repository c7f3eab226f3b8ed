''' <summary>
''' The shared control sets, made once at start-up by partenza: hidden, direct children of
''' MainForm with their own names, their mouse handed to MainForm's event memory.
''' </summary>
Module caricamento

    ''' <summary>
    ''' The name matters: the drag and click checkers find the control an event came from by
    ''' comparing its Name with the event's name, so two controls sharing a name could be taken for
    ''' each other.
    ''' </summary>
    Public Sub aggiungi(c As Control, nome As String)
        c.Name = nome
        c.Visible = False
        MainForm.Controls.Add(c)
        AddHandler c.MouseMove, AddressOf MainForm.mouse_muove
        AddHandler c.MouseDown, AddressOf MainForm.mouse_giu
        AddHandler c.MouseUp, AddressOf MainForm.mouse_su
    End Sub

    ' makes the set only once, from index 1
    Private Sub carica(Of T As {Control, New})(serie() As T, nome As String)
        ' A filled slot 1 marks the whole set as made, so later calls return at once; slot 0 is
        ' never filled, which keeps every set 1-based.
        If serie(1) IsNot Nothing Then Exit Sub
        For i = 1 To UBound(serie)
            serie(i) = New T
            ' The index becomes part of the name, so the set lt, for example, gets controls lt1,
            ' lt2 and onward up to its upper bound.
            aggiungi(serie(i), nome & i)
        Next
    End Sub

    Public Sub carica_80button()
        carica(CardTiles, "CardTiles")
    End Sub

    Public Sub carica_70label()
        carica(lt, "lt")
    End Sub

    Public Sub carica_label1()
        carica(l1_t, "l1_t")
    End Sub

    Public Sub carica_30label2()
        carica(l2_t, "l2_t")
    End Sub

    Public Sub carica_label3()
        carica(l3_t, "l3_t")
    End Sub

    Public Sub carica_30textbox()
        ' Only tt is sized here when missing: New TextBox(30) has slots 0 to 30, so carica makes
        ' tt1 to tt30.
        If tt Is Nothing Then tt = New TextBox(30) {}
        carica(Of TextBox)(tt, "tt")
    End Sub

    Public Sub carica_10textbox1()
        carica(t1_t, "t1_t")
    End Sub

    Public Sub carica_textbox2()
        carica(t2_t, "t2_t")
    End Sub

    Public Sub carica_textbox3()
        carica(t3_t, "t3_t")
    End Sub

    Public Sub carica_textbox4()
        carica(t4_t, "t4_t")
    End Sub

    Public Sub carica_textbox5()
        carica(t5_t, "t5_t")
    End Sub

    Public Sub carica_textbox6()
        carica(t6_t, "t6_t")
    End Sub

    Public Sub carica_textbox7()
        carica(t7_t, "t7_t")
    End Sub

    Public Sub carica_textbox8()
        carica(t8_t, "t8_t")
    End Sub

    Public Sub carica_50picturebox()
        carica(pt, "pt")
    End Sub

    Public Sub carica_10picturebox1()
        carica(p1_t, "p1_t")
    End Sub

    Public Sub carica_10picturebox2()
        carica(p2_t, "p2_t")
    End Sub

    Public Sub carica_40_label_op()
        carica(op_t, "op_t")
    End Sub

    Public Sub carica_10lin()
        carica(lin_t, "lin_t")
    End Sub

    ' the image store: it is not on the form
    Public Sub carica_mag_imm()
        If mag_imm_picturebox(1) IsNot Nothing Then Exit Sub
        ' One 140 by 150 bitmap is made, and the same object becomes the Image of every box.
        Dim vuota As New Bitmap(140, 150)
        For i = 1 To UBound(mag_imm_picturebox)
            ' These boxes do not go through aggiungi, so they get no name, no mouse handlers and
            ' no place on MainForm.
            mag_imm_picturebox(i) = New PictureBox With {.Image = vuota}
        Next
    End Sub

    ' sets that no screen uses
    Public Sub carica_picturebox3()
    End Sub

    Public Sub carica_10panel()
    End Sub

    Public Sub carica_sch_ar()
    End Sub

    Public Sub carica_10elliss()
    End Sub

    Public Sub carica_20s()
    End Sub

    Public Sub carica_20s1()
    End Sub

End Module
