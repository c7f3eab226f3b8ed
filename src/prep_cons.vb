''' <summary>
''' The console: the instruction panel above the exercise, and its hint in MainForm.t_spieg.
''' </summary>
Module prep_cons

    ''' <summary>
    ''' Created on first use by mostra and then reused, so every call moves and restyles this same
    ''' label.
    ''' </summary>
    Private cons As Label
    ' last height, font size and border given to p_cons8
    Private alt_c As Integer = 110
    Private dim_c As Single = 14
    Private bordo_c As Boolean = True
    ' the hint shown in t_spieg
    Public sugg As String = ""

    '(text,height,font size,direction,font,border,hint text,hint number)
    Public Sub p_cons8(testo As Object, alt As Object, dim_car As Object, direzione As Object, carattere As Object, bordo As Object, testo_sugg As Object, Optional nr_sugg As Object = 0)
        ' The height, font size and border stay stored after this call, so later calls to p_cons1
        ' or p_cons3 reuse them until another setter replaces them.
        alt_c = alt
        dim_c = dim_car
        bordo_c = bordo
        mostra(testo)
        suggerimento(testo_sugg)
    End Sub

    Public Sub p_cons1(testo As Object)
        mostra(testo)
    End Sub

    Public Sub p_cons2(testo As Object, bordo As Object)
        bordo_c = bordo
        mostra(testo)
    End Sub

    Public Sub p_cons3(testo As Object, testo_sugg As Object, nr_sugg As Object)
        mostra(testo)
        suggerimento(testo_sugg)
    End Sub

    Public Sub p_cons3_2(testo As Object, alt As Object, dim_car As Object)
        alt_c = alt
        dim_c = dim_car
        mostra(testo)
    End Sub

    Private Sub mostra(testo As Object)
        If cons Is Nothing Then
            cons = New Label
            ' Registered under the name "cons", which p_graf uses with MainForm.Controls to place
            ' its chart below the panel.
            caricamento.aggiungi(cons, "cons")
        End If
        ' The width is fixed at 560 scaled by rs, and the height is alt_c scaled by rsh: alt_c 110
        ' with rsh 1.5 gives 165 pixels.
        cons.Bounds = New Rectangle(0, 0, 560 * rs, alt_c * rsh)
        cons.Font = New Font("Arial", dim_c * rsh)
        cons.BorderStyle = If(bordo_c, BorderStyle.FixedSingle, BorderStyle.None)
        cons.BackColor = Color.White
        cons.Padding = New Padding(2 * rs)
        cons.Text = If(testo, "")
        cons.Visible = True
        ' Keeps the panel above any control shown after it.
        cons.BringToFront()
    End Sub

    Public Sub suggerimento(testo_sugg As Object)
        ' A Nothing hint becomes an empty text, but the yellow background is still set.
        sugg = If(testo_sugg, "")
        MainForm.t_spieg.BackColor = Color.LightYellow
        MainForm.t_spieg.Text = sugg
    End Sub

End Module
