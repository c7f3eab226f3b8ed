''' <summary>
''' Figures on the drawing sheet MainForm.p, the abacus, charts, pictures and cards.
''' </summary>
Module prep_fig

    ''' <summary>
    ''' The drawing sheet MainForm.p, alt x larg at (x, y), with a new empty picture (painted colore
    ''' when riempi): what is drawn on it stays in the picture.
    ''' </summary>
    Public Sub p_foglio_dis_6(alt As Object, larg As Object, x As Object, y As Object, colore As Object, riempi As Object)
        With MainForm.p
            .Bounds = New Rectangle(x * rs, y * rsh, larg * rs, alt * rsh)
            .BackColor = If(riempi, colore, Color.Transparent)
            .Image = New Bitmap(.Width, .Height)
            .Visible = True
            .BringToFront()
        End With
    End Sub

    ' to draw on the sheet, in the sheet's units
    Public Function foglio() As Graphics
        Dim g = Graphics.FromImage(MainForm.p.Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.ScaleTransform(rs, rsh)
        Return g
    End Function

    ' a circle centered at (x, y) in sett sectors, the first from twelve o'clock clockwise;
    ' the sectors in pieni are colored
    Public Sub disegna_cerchio(x As Single, y As Single, r As Single, sett As Integer, Optional pieni() As Boolean = Nothing)
        Dim a As Single = 360 / sett
        Using g = foglio()
            For k = 0 To sett - 1
                g.FillPie(If(pieni IsNot Nothing AndAlso pieni(k), Brushes.Orange, Brushes.White), x - r, y - r, 2 * r, 2 * r, -90 + k * a, a)
                g.DrawPie(Pens.Black, x - r, y - r, 2 * r, 2 * r, -90 + k * a, a)
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' the last polygon drawn, which p_sett_circ_pol fills without covering its outline
    Private vertici() As PointF
    Private contorno As Pen

    ' a closed polygon; y is already multiplied by RPV
    Public Sub p_pol(x As Object, y As Object, colore1 As Object, colore2 As Object, spessore As Object)
        p_pol_bis(x, CType(y, IEnumerable).Cast(Of Object).Select(Function(v) v / RPV).ToArray(), colore1, spessore)
    End Sub

    Public Sub p_pol_bis(x As Object, y As Object, colore As Object, spessore As Object)
        poligono(Enumerable.Range(0, UBound(x) + 1).Select(Function(k) New PointF(x(k), y(k))).ToArray(), colore, Nothing, spessore)
    End Sub

    ' fills the polygon just drawn (y already multiplied by RPV)
    Public Sub p_sett_circ_pol(x As Object, y As Object, r As Object, n As Object, colore As Object, k As Object)
        poligono(vertici, contorno.Color, colore, contorno.Width)
    End Sub

    ' a regular polygon centered at (xc, yc), radius lato, a horizontal side at the bottom
    Public Sub p_pol_reg(xc As Object, yc As Object, linea As Object, riempi As Object, spessore As Object, lato As Object, nlati As Object, rot As Object)
        poligono(Enumerable.Range(0, nlati).Select(Function(i) New PointF(xc + lato * Math.Cos((90 + 180 / nlati + i * 360 / nlati) * Math.PI / 180), yc + lato * Math.Sin((90 + 180 / nlati + i * 360 / nlati) * Math.PI / 180))).ToArray(), linea, riempi, spessore)
    End Sub

    Public Sub p_pol_reg_vuoto(xc As Object, yc As Object, linea As Object, riempi As Object, spessore As Object, lato As Object, nlati As Object, rot As Object)
        p_pol_reg(xc, yc, linea, Nothing, spessore, lato, nlati, rot)
    End Sub

    Private Sub poligono(punti() As PointF, linea As Color, riempi As Object, spessore As Single)
        vertici = punti
        contorno = New Pen(linea, spessore)
        Using g = foglio()
            If riempi IsNot Nothing Then g.FillPolygon(New SolidBrush(riempi), punti)
            g.DrawPolygon(New Pen(linea, spessore / rs), punti)
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' the grid: ncol x nrig squares of dx x dy from the point (x, y - nrig * dy)
    Public Sub p_reticolo(x As Object, y As Object, dx As Object, dy As Object, nrig As Object, ncol As Object, a7 As Object, a8 As Object, colore As Object, spessore As Object)
        Using g = foglio(), penna As New Pen(CType(colore, Color), spessore / rs)
            For i = 0 To ncol
                g.DrawLine(penna, x + i * dx, y - nrig * dy, x + i * dx, y)
            Next
            For j = 0 To nrig
                g.DrawLine(penna, x, y - j * dy, x + ncol * dx, y - j * dy)
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    Public Sub p_cerchio_sett_2(x As Object, y As Object, r As Object, sett As Object, riempi As Object)
        disegna_cerchio(x, y, r, sett)
    End Sub

    ' the sets A and B, in the form's pixels
    Public ellissi(1) As RectangleF

    ' the sets A and B drawn on the form's background, which the transparent cards let show through
    Public Sub p_2elliss(xa As Object, xb As Object, ya As Object, yb As Object, alt_a As Object, alt_b As Object, larg_a As Object, larg_b As Object, col_a As Object, col_b As Object, spessore As Object)
        ellissi(0) = New RectangleF(xa * rs, ya * rsh, larg_a * rs, alt_a * rsh)
        ellissi(1) = New RectangleF(xb * rs, yb * rsh, larg_b * rs, alt_b * rsh)
        Using g = sfondo(), pa As New Pen(CType(col_a, Color), spessore), pb As New Pen(CType(col_b, Color), spessore)
            g.DrawEllipse(pa, ellissi(0))
            g.DrawEllipse(pb, ellissi(1))
        End Using
    End Sub

    ' to draw on the form's background, in pixels; scarica_es removes it
    Public Function sfondo() As Graphics
        If MainForm.BackgroundImage Is Nothing Then MainForm.BackgroundImage = New Bitmap(MainForm.ClientSize.Width, MainForm.ClientSize.Height)
        MainForm.Invalidate()
        Dim g = Graphics.FromImage(MainForm.BackgroundImage)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Return g
    End Function

    ''' <summary>
    ''' Two columns of cards, one row each: the first column in l2_t(1..), the second, to be dragged
    ''' beside it, in l2_t(31..).
    ''' </summary>
    Public Sub p_ass_vert_l2_12(x_a As Object, y_a As Object, larg_a As Object, larg_b As Object, alt As Object, x_b As Object, passo As Object, dim_car As Object, parole_a As Object, parole_b As Object, col_a As Object, col_b As Object)
        Dim f = {New Font("Arial", dim_car * rsh, FontStyle.Bold)}
        Dim al = {ContentAlignment.MiddleCenter}
        Dim bordo = {BorderStyle.FixedSingle}
        prep_la.etichette(l2_t, 1, {alt}, {larg_a}, parole_a, {x_a}, ExerciseSession.calc_posy(y_a, passo, UBound(parole_a) + 1, 1), f, al, bordo, {Color.Black}, col_a)
        prep_la.etichette(l2_t, 31, {alt}, {larg_b}, parole_b, {x_b}, ExerciseSession.calc_posy(y_a, passo, UBound(parole_b) + 1, 1), f, al, bordo, {Color.Black}, col_b)
    End Sub

    ' the images pt(1..n)
    Public Sub p_im(alt As Object, larg As Object, x As Object, y As Object, immagini As Object, modo As Object, puls_am As Object)
        figure(pt, alt, larg, x, y, immagini, modo, {Color.White})
    End Sub

    Public Sub figure(serie As Object, alt As Object, larg As Object, x As Object, y As Object, immagini As Object, modo As Object, col_sfondo As Object)
        For k = 0 To UBound(immagini)
            With serie(k + 1)
                .Image = immagini(k)
                .SizeMode = elem(modo, k)
                .BackColor = elem(col_sfondo, k)
                .Bounds = New Rectangle(elem(x, k) * rs, elem(y, k) * rsh, elem(larg, k) * rs, elem(alt, k) * rsh)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

    ' the image store's pictures in pt(1..n), each with its bottom-left corner at (x, y) and
    ' as big as the picture times the scale
    Public Sub p_im2(x As Object, y As Object, immagini As Object, scala As Object, tipo As Object)
        Dim n = UBound(immagini)
        Dim imm = Enumerable.Range(0, n + 1).Select(Function(k) mag_imm_picturebox(immagini(k)).Image).ToArray()
        Dim s = Enumerable.Range(0, n + 1).Select(Function(k) CSng(If(UBound(scala) = n, scala(k), scala(0)))).ToArray()
        figure(pt, imm.Select(Function(im, k) im.Height * s(k)).ToArray(), imm.Select(Function(im, k) im.Width * s(k)).ToArray(), x, imm.Select(Function(im, k) y(k) - im.Height * s(k)).ToArray(), imm, {PictureBoxSizeMode.StretchImage}, {Color.White})
    End Sub

    ' the abacus: beads on each rod from the left, the whole and decimal rods
    Public grani(8) As Integer
    Public aste_i, aste_d As Integer
    Private ReadOnly nomi_aste() As String = {"Th", "H", "T", "U", "t", "h"}
    Private ReadOnly colori_aste() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown}

    ''' <summary>
    ''' The abacus, larg x alt with its bottom at y: the rods pt(1..n), their names lt(1..n), the
    ''' number shown lt(n+1) and the frame lt(n+2), n = aste_int + aste_dec.
    ''' </summary>
    Public Sub p_abaco(larg As Object, alt As Object, x As Object, y As Object, aste_int As Object, aste_dec As Object, numero As Object)
        aste_i = aste_int
        aste_d = aste_dec
        Dim n = aste_i + aste_d
        Dim passo = larg \ n
        pezzo(lt(n + 2), x, y - alt, larg, alt, Color.BurlyWood)
        For k = 1 To 8
            pt(k).Visible = False
        Next
        For k = 1 To n
            pezzo(pt(k), x + (k - 1) * passo + 10, y - alt + 10, passo - 20, alt - 90, Color.BurlyWood)
            pezzo(lt(k), x + (k - 1) * passo, y - 75, passo, 30, Color.BurlyWood)
            lt(k).Text = nomi_aste(4 - aste_i + k - 1)
            lt(k).ForeColor = colori_aste(4 - aste_i + k - 1)
        Next
        pezzo(lt(n + 1), x, y - 40, larg, 35, Color.DimGray)
        lt(n + 1).ForeColor = Color.White
        For k = 1 To n + 1
            lt(k).Font = New Font("Arial", 16 * rsh, FontStyle.Bold)
            lt(k).TextAlign = ContentAlignment.MiddleCenter
        Next
        prep_la.n_lt = n + 2
        abaco_rappr_num(pt, aste_int, aste_dec, numero)
    End Sub

    Private Sub pezzo(c As Control, x As Integer, y As Integer, larg As Integer, alt As Integer, colore As Color)
        c.Bounds = New Rectangle(x * rs, y * rsh, larg * rs, alt * rsh)
        c.BackColor = colore
        c.Text = ""
        c.Visible = True
        c.BringToFront()
    End Sub

    ' the number on the abacus: a number, or a text with a decimal comma ("22,6")
    Public Sub abaco_rappr_num(immagini As Object, aste_int As Object, aste_dec As Object, numero As Object)
        Dim v As Decimal = If(TypeOf numero Is String, Decimal.Parse(numero, Globalization.CultureInfo.GetCultureInfo("it-IT")), CDec(numero))
        Dim cifre = CLng(Math.Round(v * 10 ^ aste_dec))
        For k = aste_int + aste_dec To 1 Step -1
            grani(k) = cifre Mod 10
            cifre = cifre \ 10
        Next
        For k = 1 To aste_int + aste_dec
            disegna_asta(k)
        Next
    End Sub

    ' the beads' value
    Public Function valore_abaco() As Decimal
        Dim v As Decimal = 0
        For k = 1 To aste_i + aste_d
            v = v * 10 + grani(k)
        Next
        Return v / CDec(10 ^ aste_d)
    End Function

    ' rod k with its beads from the bottom, and the number the abacus shows
    Public Sub disegna_asta(k As Integer)
        Dim p = pt(k)
        Dim img As New Bitmap(Math.Max(p.Width, 1), Math.Max(p.Height, 1))
        Using g = Graphics.FromImage(img)
            g.Clear(Color.BurlyWood)
            g.FillRectangle(Brushes.SaddleBrown, p.Width \ 2 - 3, 0, 6, p.Height)
            Dim h = p.Height \ 10
            Using b As New SolidBrush(colori_aste(4 - aste_i + k - 1))
                For i = 1 To grani(k)
                    g.FillEllipse(b, p.Width \ 10, p.Height - i * h, p.Width * 8 \ 10, h - 1)
                Next
            End Using
        End Using
        p.Image = img
        lt(aste_i + aste_d + 1).Text = valore_abaco().ToString(If(aste_d = 0, "0", "0.00"), Globalization.CultureInfo.InvariantCulture)
    End Sub

    ' the bar chart: the axis, the baseline, one unit's height, how many units, where the sheet
    ' starts, the bars (x, width, value in units, color)
    Public asse_g, base_g, unita_g, cima_g As Single
    Public unita_n As Integer
    Public x_g() As Single
    Public larg_g As Single
    Public valori_g() As Double
    Private colori_g As Object

    ''' <summary>
    ''' A bar chart: bar k from x = x_barre, one every (560 - x_barre) / n and spazio apart, from the
    ''' baseline base up to valori(k) units of numcol, under the console; the axis at asse is labelled
    ''' i * pos in l1_t(1..numcol + 1), and the captions under the bars are l1_t(numcol + 2..).
    ''' </summary>
    Public Sub p_graf(x_barre As Object, valori As Object, y_cima As Object, asse As Object, base As Object, colori As Object, didascalie As Object, numcol As Object, spazio As Object, rot As Object, dim_car_did As Object, dim_car_asse As Object, pos As Object)
        Dim n = UBound(valori) + 1
        Dim passo As Single = (560 - x_barre) / n
        Dim cima = Math.Max(y_cima, MainForm.Controls("cons").Bottom / rsh + 15)
        grafico(asse, base, (base - cima) / numcol, numcol, pos, Enumerable.Range(0, n).Select(Function(k) CSng(x_barre + k * passo)).ToArray(), passo - spazio, valori, colori, dim_car_asse)
        prep_la.etichette(l1_t, numcol + 2, {30}, {passo}, didascalie, x_g.Select(Function(x) x - spazio / 2).ToArray(), {base + 4}, {New Font("Arial", dim_car_did * rsh, FontStyle.Bold)}, {ContentAlignment.TopCenter}, {BorderStyle.None}, {Color.Black}, {Color.Transparent})
        prep_la.n_l1 = numcol + 1 + n
    End Sub

    ''' <summary>
    ''' A bar chart with a colour legend: bar k, larg wide, from x = x_barre + k * (larg + spazio),
    ''' numcol units of unita each above the baseline base, every unit worth pos; the legend of note
    ''' is beside the bars.
    ''' </summary>
    Public Sub p_graf2(x_barre As Object, valori As Object, larg As Object, a4 As Object, base As Object, colori As Object, note As Object, numcol As Object, unita As Object, a10 As Object, dim_car As Object, spazio As Object, pos As Object)
        Dim n = UBound(valori) + 1
        grafico(x_barre - 25, base, unita, numcol, pos, Enumerable.Range(0, n).Select(Function(k) CSng(x_barre + k * (larg + spazio))).ToArray(), larg, valori, colori, dim_car)
        prep_la.etichette(l1_t, numcol + 2, {24}, {120}, note, {x_g(n - 1) + larg + 40}, ExerciseSession.calc_posy(cima_g + 10, 30, n, 1), {New Font("Arial", dim_car * rsh, FontStyle.Bold)}, {ContentAlignment.MiddleCenter}, {BorderStyle.FixedSingle}, {Color.Black}, colori)
        prep_la.n_l1 = numcol + 1 + n
    End Sub

    ' the bars on the drawing sheet, under the console, and the axis numbers in l1_t(1..numcol + 1)
    Private Sub grafico(asse As Single, base As Single, unita As Single, numcol As Integer, pos As Object, xs() As Single, larg As Single, valori As Object, colori As Object, dim_car As Object)
        asse_g = asse
        base_g = base
        unita_g = unita
        unita_n = numcol
        cima_g = base - numcol * unita - 10
        x_g = xs
        larg_g = larg
        valori_g = CType(valori, IEnumerable).Cast(Of Object).Select(Function(v) CDbl(v)).ToArray()
        colori_g = colori
        p_foglio_dis_6(base - cima_g + 2, 560, 0, cima_g, Color.Transparent, False)
        prep_la.etichette(l1_t, 1, {20}, {asse - 4}, Enumerable.Range(0, numcol + 1).Select(Function(i) i * pos).ToArray(), {0}, Enumerable.Range(0, numcol + 1).Select(Function(i) base - i * unita - 10).ToArray(), {New Font("Arial", dim_car * rsh)}, {ContentAlignment.MiddleRight}, {BorderStyle.None}, {Color.Black}, {Color.Transparent})
        disegna_grafico()
    End Sub

    Public Sub disegna_grafico()
        Using g = foglio()
            g.Clear(Color.Transparent)
            g.TranslateTransform(0, -cima_g)
            For i = 1 To unita_n
                g.DrawLine(Pens.LightGray, asse_g, base_g - i * unita_g, 555, base_g - i * unita_g)
            Next
            For k = 0 To UBound(valori_g)
                Dim r As New RectangleF(x_g(k), base_g - valori_g(k) * unita_g, larg_g, valori_g(k) * unita_g)
                g.FillRectangle(New SolidBrush(elem(colori_g, k)), r)
                g.DrawRectangle(New Pen(Color.Black, 1 / rs), r.X, r.Y, r.Width, r.Height)
            Next
            g.DrawLine(New Pen(Color.Black, 2 / rs), asse_g, base_g, asse_g, cima_g)
            g.DrawLine(New Pen(Color.Black, 2 / rs), asse_g, base_g, 555, base_g)
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' the cards, face up: the picture of each
    Public facce(10) As Image

    ''' <summary>
    ''' The cards p2_t(1..n) face up, in nsx rows of ndx from x = pos, one every dinx, dsta; the
    ''' first row ends at y = li. Card k shows the picture numeri(k - 1) of the image store.
    ''' </summary>
    Public Sub p_carte(pos As Object, li As Object, sc As Object, ndx As Object, nsx As Object, dinx As Object, dsta As Object, numeri As Object)
        For k = 0 To UBound(numeri)
            facce(k + 1) = mag_imm_picturebox(numeri(k)).Image
            With p2_t(k + 1)
                .Bounds = New Rectangle((pos + (k Mod ndx) * dinx) * rs, (li - dsta + 10 + (k \ ndx) * dsta) * rsh, (dinx - 10) * rs, (dsta - 10) * rsh)
                .BorderStyle = BorderStyle.FixedSingle
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Visible = True
                .BringToFront()
            End With
            gira(k + 1, True)
        Next
    End Sub

    ' card k face up, or face down
    Public Sub gira(k As Integer, scoperta As Boolean)
        p2_t(k).Image = If(scoperta, facce(k), Nothing)
        p2_t(k).BackColor = If(scoperta, Color.White, Color.DarkBlue)
    End Sub

    ' the points of the pupil's broken line, in the sheet's pixels
    Public punti_linea As New List(Of PointF)

    ' the vertices: the points but the one closing the figure
    Private Function vertici_linea() As List(Of PointF)
        Dim v = punti_linea.ToList()
        If v.Count > 1 AndAlso v(v.Count - 1) = v(0) Then v.RemoveAt(v.Count - 1)
        Return v
    End Function

    ''' <summary>
    ''' Whether the pupil's line is a polygon: closed on its first point (within tol), three
    ''' vertices or more, and no side crossing another.
    ''' </summary>
    Public Function val_fig_polig(tol As Object) As Boolean
        Dim v = vertici_linea()
        Dim n = v.Count
        If n < 3 OrElse distanza(punti_linea(punti_linea.Count - 1), v(0)) > tol And punti_linea.Count = n Then Return False
        For i = 0 To n - 1
            For j = i + 2 To n - 1
                If (j + 1) Mod n <> i AndAlso si_tagliano(v(i), v((i + 1) Mod n), v(j), v((j + 1) Mod n)) Then Return False
            Next
        Next
        Return True
    End Function

    ' whether it is a convex polygon: all turns to the same side (except collinear vertices)
    Public Function val_fig_polig_conv(tol As Object) As Boolean
        Dim v = vertici_linea()
        If Not val_fig_polig(tol) Then Return False
        Dim segni As New List(Of Integer)
        For i = 0 To v.Count - 1
            Dim a = v((i + v.Count - 1) Mod v.Count), b = v(i), c = v((i + 1) Mod v.Count)
            Dim z = (b.X - a.X) * (c.Y - b.Y) - (b.Y - a.Y) * (c.X - b.X)
            If Math.Abs(z) / distanza(a, c) > tol Then segni.Add(Math.Sign(z))
        Next
        Return segni.Distinct().Count() = 1
    End Function

    ' the angle at each vertex, in degrees, always on one side of the path
    Public Function calc_fig_ang() As Object
        Dim v = vertici_linea()
        If v.Count < 3 Then Return New Double() {}
        Return Enumerable.Range(0, v.Count).Select(Function(i)
                                                       Dim u = v((i + v.Count - 1) Mod v.Count) - New SizeF(v(i))
                                                       Dim w = v((i + 1) Mod v.Count) - New SizeF(v(i))
                                                       Return ((Math.Atan2(u.Y, u.X) - Math.Atan2(w.Y, w.X)) * 180 / Math.PI + 720) Mod 360
                                                   End Function).ToArray()
    End Function

    Public Function calc_fig_somma_ang() As Double
        Return CType(calc_fig_ang(), Double()).Sum()
    End Function

    Private Function distanza(a As PointF, b As PointF) As Double
        Return Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
    End Function

    ' whether segments ab and cd cross
    Private Function si_tagliano(a As PointF, b As PointF, c As PointF, d As PointF) As Boolean
        Dim lato = Function(p As PointF, q As PointF, r As PointF) Math.Sign((q.X - p.X) * (r.Y - p.Y) - (q.Y - p.Y) * (r.X - p.X))
        Return lato(a, b, c) * lato(a, b, d) < 0 And lato(c, d, a) * lato(c, d, b) < 0
    End Function

End Module
