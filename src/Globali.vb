''' <summary>
''' Global state shared by entrata, the engine and the lessons.
''' </summary>
Module Globali

    ' path through the screens and exercises
    Public n_intervento As Integer
    Public eserc(20) As Integer
    Public esercx As Integer
    Public ult_eserc As Integer
    Public [Variant] As Integer
    Public sotto_es As Integer
    Public sotto_sotto_es As Integer
    Public Counter As Integer
    Public CardIndex As Integer
    Public num As Object
    Public N_PUNTI As Integer
    Public Si As Boolean = True
    Public No As Boolean = False

    ' the lesson titles
    Public contenuto(60) As String

    ' colors (red + green*256 + blue*65536)
    Public nero As Object
    Public blu, verde, ciano, rosso, magenta, giallo_scuro, grigio_chiaro, grigio_scuro As Integer
    Public azzurro, verde_chiaro, ciano_chiaro, rosso_chiaro, magenta_chiaro, giallo_chiaro, bianco As Integer
    Public verde1, verde2, rosa, rosa1, azzurro1, azzurro2, viola1, viola, giallo1, arancio As Integer

    ' scale from 800x600
    Public rs, rsh, rst As Single
    Public RPV As Single
    Public pigreco As Double

    ' control sets loaded by partenza
    Public CardTiles(80) As Button
    Public lt(70) As Label
    Public l1_t(40) As Label
    Public l2_t(60) As Label
    Public l3_t(600) As Label
    Public tt As Object
    Public t1_t(10) As TextBox
    Public t2_t(10) As TextBox
    Public t3_t(10) As TextBox
    Public t4_t(10) As TextBox
    Public t5_t(10) As TextBox
    Public t6_t(10) As TextBox
    Public t7_t(36) As TextBox
    Public t8_t(10) As TextBox
    Public pt(50) As PictureBox
    Public p1_t(10) As PictureBox
    Public p2_t(10) As PictureBox
    Public op_t(60) As Label
    Public lin_t(18) As Label
    Public mag_imm_picturebox(377) As PictureBox

    ' element i (from 0) of a series of values; a shorter series repeats its last
    Public Function elem(serie As Object, i As Integer) As Object
        Return serie(Math.Min(i, UBound(serie)))
    End Function

    ''' <summary>
    ''' Width (0) or height (1) of the primary screen in pixels.
    ''' </summary>
    Public Function GetSystemMetrics(nIndex As Integer) As Integer
        If nIndex = 0 Then Return Screen.PrimaryScreen.Bounds.Width
        Return Screen.PrimaryScreen.Bounds.Height
    End Function

End Module
