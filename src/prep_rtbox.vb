''' <summary>
''' The text of a word problem, read from problemi.txt beside the program.
''' </summary>
Module prep_rtbox

    Private rtb As RichTextBox

    Public Sub p_rtb(alt As Object, larg As Object, x As Object, y As Object, col_sfondo As Object, chiave As Object, fine_testo As Object)
        mostra_testo(alt, larg, x, y, col_sfondo, testo_problema(chiave, fine_testo))
    End Sub

    ' a text to read, scrolling if it is long
    Public Sub mostra_testo(alt As Object, larg As Object, x As Object, y As Object, col_sfondo As Object, testo As String)
        If rtb Is Nothing Then
            rtb = New RichTextBox With {.ReadOnly = True, .BorderStyle = BorderStyle.FixedSingle}
            caricamento.aggiungi(rtb, "rtb")
        End If
        rtb.Bounds = New Rectangle(x * rs, y * rsh, larg * rs, alt * rsh)
        rtb.BackColor = col_sfondo
        rtb.Font = New Font("Arial", 12 * rsh, FontStyle.Bold)
        rtb.Text = testo
        rtb.Visible = True
        rtb.BringToFront()
    End Sub

    ''' <summary>
    ''' The lines of problemi.txt after the line chiave and before the line fine_testo; "" when the
    ''' key is not there.
    ''' </summary>
    Public Function testo_problema(chiave As String, fine_testo As String) As String
        Dim righe = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "problemi.txt"))
        Dim da = Array.IndexOf(righe, chiave) + 1
        If da = 0 Then Return ""
        Dim a = Array.IndexOf(righe, fine_testo, da)
        Return String.Join(vbCrLf, righe, da, If(a < 0, righe.Length, a) - da)
    End Function

End Module
