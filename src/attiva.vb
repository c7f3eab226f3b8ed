''' <summary>
''' Checkers: each is armed at sotto_es 1 with what the exercise expects, then receives every
''' later event of the Variant, judges it and ends the Variant itself.
''' </summary>
Module attiva

    ' timed drill: expected answers, seconds, current cell, first cell to write, start time
    Private risp As Object
    Private limite_s As Double
    Private cella As Integer
    Private prima As Integer
    Private avvio As Date

    ''' <summary>
    ''' A screen with nothing to answer: 'Continue' or Enter goes on.
    ''' </summary>
    Public Sub att_niente()
        If sotto_es = 1 Then
            Preparation.p_inizio(2, True)
        ElseIf ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
            ExerciseSession.fine()
        End If
    End Sub

    ''' <summary>
    ''' Timed drill on the column of p_calc_vel: the answers in order, each followed by Enter,
    ''' within limite seconds.
    ''' </summary>
    Public Sub att_calc_vel(limite As Object, risposte As Object)
        calc_vel(limite, risposte, 1)
    End Sub

    ''' <summary>
    ''' Counting column: as att_calc_vel, but the first cell is given.
    ''' </summary>
    Public Sub att_calc_vel2(limite As Object, risposte As Object)
        calc_vel(limite, risposte, 2)
    End Sub

    Private Sub calc_vel(limite As Object, risposte As Object, da As Integer)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                risp = risposte
                limite_s = limite
                prima = da
                arma()
                ricomincia()
            Case 2
                If ev <> "ok" Then Exit Sub
                If (Now - avvio).TotalSeconds > limite_s Then
                    ExerciseSession.errore()
                    MainForm.t_spieg.Text = "Too slow: the time is over. The column starts again."
                    ricomincia()
                    Exit Sub
                End If
                If Replace(tt(cella).Text, " ", "") <> tt(cella).Tag & risp(cella - 1) Then
                    ExerciseSession.errore()
                    tt(cella).BackColor = Color.LightPink
                    tt(cella).Focus()
                    Exit Sub
                End If
                tt(cella).BackColor = Color.LightGreen
                tt(cella).ReadOnly = True
                cella = cella + 1
                If cella > 10 Then
                    giusta()
                Else
                    prep_cons.suggerimento(prep_cons.sugg)
                    scrivi(cella)
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    Private Sub ricomincia()
        For i = 1 To 10
            tt(i).Text = tt(i).Tag
            tt(i).BackColor = If(i < prima, Color.LightGreen, Color.White)
            tt(i).ReadOnly = i < prima
        Next
        cella = prima
        avvio = Now
        scrivi(cella)
    End Sub

    Private Sub scrivi(k As Integer)
        tt(k).Focus()
        tt(k).SelectionStart = Len(tt(k).Text)
    End Sub

    ' the whole answer is right: 'Continue' goes on
    Public Sub giusta()
        ExerciseSession.esatto()
        Preparation.p_inizio(3, True)
    End Sub

    ' the checker waits for the answer: ok in place of inizio
    Public Sub arma()
        With MainForm
            .inizio.Text = ""
            .inizio.Enabled = False
            .ok.Visible = True
            .ok.Enabled = True
        End With
        sotto_es = 2
    End Sub

    ' column operation: entries to type in order, their squares, messages and the entries they
    ' appear at, the expected entry
    Private voci, colonne_o, righe_o, messaggi_o, posti_o As Object
    Private larg_o As Integer
    Private voce As Integer

    Public Sub att_operaz_2(testo As Object, colonne As Object, righe As Object, posto As Object, messaggi As Object, posto_msg As Object, larg As Object, alt As Object, tipo As Object)
        operaz(testo, colonne, righe, messaggi, posto_msg, larg)
    End Sub

    Public Sub att_operaz_virgola(testo As Object, colonne As Object, righe As Object, posto As Object, messaggi As Object, posto_virgola As Object, larg As Object, alt As Object, tipo As Object)
        operaz(testo, colonne, righe, messaggi, posto_virgola, larg)
    End Sub

    ''' <summary>
    ''' The pupil types the operation's entries in order, each in its square of the p_operaz grid
    ''' (larg squares to a row) where the cursor stands; a wrong key is an error and is not written.
    ''' The message messaggi(k) comes on the console when the entry posti(k) is due.
    ''' </summary>
    Private Sub operaz(testo As Object, colonne As Object, righe As Object, messaggi As Object, posti As Object, larg As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                voci = testo
                colonne_o = colonne
                righe_o = righe
                messaggi_o = messaggi
                posti_o = posti
                larg_o = larg
                voce = 0
                arma()
                prossima_voce()
            Case 2
                If ev <> "t" Then Exit Sub
                Dim tasto As String = ExerciseSession.memorizza(, , , , , , , True)
                Dim atteso As String = voci(voce)
                If tasto <> atteso And Not (atteso = "." And tasto = ",") Then
                    ExerciseSession.errore()
                    Exit Sub
                End If
                cella_voce().Text &= atteso
                prep_cons.suggerimento(prep_cons.sugg)
                voce = voce + 1
                If voce <= UBound(voci) Then
                    prossima_voce()
                Else
                    MainForm.curs.Visible = False
                    giusta()
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    Private Function cella_voce() As Label
        Return op_t((righe_o(voce) - 1) * larg_o + colonne_o(voce))
    End Function

    ' the cursor under the expected entry's square, and its message
    Private Sub prossima_voce()
        Dim c = cella_voce()
        With MainForm.curs
            .BackColor = Color.Red
            .Bounds = New Rectangle(c.Left + 4, c.Bottom - 7, c.Width - 8, 5)
            .Visible = True
            .BringToFront()
        End With
        Dim k = Array.IndexOf(posti_o, voce)
        If k >= 0 And k <= UBound(messaggi_o) Then prep_cons.p_cons1(messaggi_o(k))
    End Sub

    ' the cards that move
    Private carte_s As Object

    ''' <summary>
    ''' The pupil drags the cards l1_t(carte(k)); 'Enter' hands the check to the lesson, at sotto_es 4.
    ''' </summary>
    Public Sub att_spost_l1(carte As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            carte_s = carte
            arma()
        ElseIf ev = "f" Then
            trascina(CType(carte_s, IEnumerable).Cast(Of Object).Select(Function(k) l1_t(k)))
        ElseIf ev = "ok" Then
            sotto_es = 4
            entrata.ritorno()
        End If
    End Sub

    ' the number the abacus must show
    Private bersaglio As Decimal

    ''' <summary>
    ''' The pupil puts beads on the rods of the abacus (left button adds one, right button takes one
    ''' away) and confirms: the abacus must show numero.
    ''' </summary>
    Public Sub att_abaco_mod_ok(numero As Object, aste_int As Object, aste_dec As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                bersaglio = CDec(numero)
                arma()
            Case 2
                If ev = "f" AndAlso ExerciseSession.memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    For k = 1 To aste_i + aste_d
                        If pt(k).Name = ExerciseSession.memorizza(, , , , , , , , True) Then
                            Dim tasti = ExerciseSession.memorizza(, , , , , , , True)
                            If tasti = MouseButtons.Left Then grani(k) = Math.Min(grani(k) + 1, 9)
                            If tasti = MouseButtons.Right Then grani(k) = Math.Max(grani(k) - 1, 0)
                            disegna_asta(k)
                        End If
                    Next
                ElseIf ev = "ok" Then
                    If valore_abaco() <> Math.Round(bersaglio, aste_d) Then
                        ExerciseSession.errore()
                        Exit Sub
                    End If
                    giusta()
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' the card held with the left button, and where it was grabbed
    Private presa As Label
    Private presa_da As Size

    ' drags one of the cards; returns the dropped one, once it is dropped
    Private Function trascina(carte As IEnumerable(Of Label)) As Label
        Dim punto As New Point(ExerciseSession.memorizza(, , , , , , , , , , , , , , True), ExerciseSession.memorizza(, , , , , , , , , , , , , , , True))
        Dim nome As String = ExerciseSession.memorizza(, , , , , , , , True)
        Select Case ExerciseSession.memorizza(, , , , , , , , , , , , , True)
            Case "mousedown"
                presa = carte.FirstOrDefault(Function(c) c.Name = nome And c.Visible)
                If presa Is Nothing Then Return Nothing
                presa_da = punto - presa.Location
                presa.BringToFront()
            Case "mousemove"
                If presa IsNot Nothing Then presa.Location = punto - presa_da
            Case "mouseup"
                trascina = presa
                presa = Nothing
        End Select
    End Function

    ' matching: the key, the cards to bring, where they stand, which are in place
    Private chiave_a As Object
    Private n_a As Integer
    Private casa() As Point
    Private posta() As Boolean

    ''' <summary>
    ''' Matching by dragging (p_ass_vert_l2_12): green card j, l2_t(30 + j), is dropped beside the
    ''' yellow card l2_t(chiave(j - 1)). A card dropped beside another yellow card is wrong and goes
    ''' back.
    ''' </summary>
    Public Sub att_ass_l2(chiave As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                chiave_a = chiave
                n_a = UBound(chiave) + 1
                ReDim casa(n_a), posta(n_a)
                For j = 1 To n_a
                    casa(j) = l2_t(30 + j).Location
                Next
                posta(0) = True
                arma()
            Case 2
                If ev = "ok" Then ExerciseSession.errore()
                If ev <> "f" Then Exit Sub
                Dim c = trascina(Enumerable.Range(1, n_a).Where(Function(j) Not posta(j)).Select(Function(j) l2_t(30 + j)))
                If c IsNot Nothing Then lascia(Array.IndexOf(l2_t, c) - 30)
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' card j goes beside the yellow card of its row, if that is the right one: it is dropped
    ' beside a yellow card when it is nearer to it than to its place
    Private Sub lascia(j As Integer)
        Dim c As Label = l2_t(30 + j)
        Dim riga = 0
        For i = 1 To 30
            If l2_t(i).Visible And Math.Abs(c.Left - l2_t(i).Right) < Math.Abs(c.Left - casa(j).X) And Math.Abs(c.Top + c.Height \ 2 - l2_t(i).Top - l2_t(i).Height \ 2) < l2_t(i).Height Then riga = i
        Next
        If riga > 0 And riga = chiave_a(j - 1) Then
            c.Location = New Point(l2_t(riga).Right, l2_t(riga).Top)
            posta(j) = True
            prep_cons.suggerimento(prep_cons.sugg)
            If Array.TrueForAll(posta, Function(b) b) Then giusta()
        Else
            c.Location = casa(j)
            If riga > 0 Then ExerciseSession.errore()
        End If
    End Sub

    ' the circles to color: centers, radius, sectors, those colored, how many to color
    Private cerchi_x, cerchi_y As Object
    Private raggio, settori, colorare, sc_c As Integer
    Private pieni()() As Boolean

    ''' <summary>
    ''' The pupil colours the sectors of the circles drawn on the sheet (a click colours a sector or
    ''' clears it) and confirms: tipo sectors must be coloured, or, where sc equals tipo (a fraction
    ''' that these circles cannot show), any colouring is taken.
    ''' </summary>
    Public Sub att_cerchi_sett(cx As Object, cy As Object, r As Object, sett As Object, tipo As Object, sc As Object, clic As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                cerchi_x = cx
                cerchi_y = cy
                raggio = r
                settori = sett
                colorare = tipo
                sc_c = sc
                ReDim pieni(UBound(cx))
                For i = 0 To UBound(cx)
                    pieni(i) = New Boolean(sett - 1) {}
                Next
                arma()
            Case 2
                If ev = "f" AndAlso ExerciseSession.memorizza(, , , , , , , , , , , , , True) = "mousedown" AndAlso ExerciseSession.memorizza(, , , , , , , , True) = "p" Then
                    Dim x = (ExerciseSession.memorizza(, , , , , , , , , , , , , , True) - MainForm.p.Left) / rs
                    Dim y = (ExerciseSession.memorizza(, , , , , , , , , , , , , , , True) - MainForm.p.Top) / rsh
                    For i = 0 To UBound(cerchi_x)
                        Dim dx = x - cerchi_x(i), dy = y - cerchi_y(i)
                        If dx * dx + dy * dy <= raggio * raggio Then
                            Dim k = Int(((Math.Atan2(dy, dx) * 180 / Math.PI + 450) Mod 360) / (360 / settori))
                            pieni(i)(k) = Not pieni(i)(k)
                            disegna_cerchio(cerchi_x(i), cerchi_y(i), raggio, settori, pieni(i))
                        End If
                    Next
                ElseIf ev = "ok" Then
                    If Not (sc_c <> 0 And sc_c = colorare) And pieni.Sum(Function(c) c.Count(Function(b) b)) <> colorare Then
                        ExerciseSession.errore()
                        Exit Sub
                    End If
                    giusta()
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' the bar to raise and the value, in units, it must reach
    Private barra_g As Integer
    Private bersaglio_g As Object

    ''' <summary>
    ''' The pupil raises or lowers the bar barra of the chart with the left button held over the
    ''' sheet, and confirms: its value must be within 0.4 units of valore.
    ''' </summary>
    Public Sub att_graf_ok(a1 As Object, a2 As Object, barra As Object, nbarre As Object, a5 As Object, valore As Object, a7 As Object, prima As Object, a9 As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                barra_g = barra
                bersaglio_g = valore
                arma()
            Case 2
                If ev = "f" AndAlso ExerciseSession.memorizza(, , , , , , , True) = MouseButtons.Left AndAlso ExerciseSession.memorizza(, , , , , , , , True) = "p" Then
                    Dim y = (ExerciseSession.memorizza(, , , , , , , , , , , , , , , True) - MainForm.p.Top) / rsh + cima_g
                    valori_g(barra_g - 1) = Math.Max(0, Math.Min(unita_n, (base_g - y) / unita_g))
                    disegna_grafico()
                ElseIf ev = "ok" Then
                    If Math.Abs(valori_g(barra_g - 1) - bersaglio_g) > 0.4 Then
                        ExerciseSession.errore()
                        Exit Sub
                    End If
                    giusta()
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' the width and color of the broken line
    Private spessore_l As Single
    Private colore_l As Color

    ''' <summary>
    ''' The pupil draws a broken line on the sheet, a click for each vertex; a click near the first
    ''' point closes the figure on it, and the space bar takes away the last point. The lesson checks
    ''' the figure.
    ''' </summary>
    Public Sub att_linea_spezz(spessore As Object, punto As Object, colore As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Dim punti = prep_fig.punti_linea
        If sotto_es = 1 Then
            spessore_l = spessore
            colore_l = colore
            punti.Clear()
            N_PUNTI = 0
            arma()
            Exit Sub
        End If
        If ev = "f" AndAlso ExerciseSession.memorizza(, , , , , , , , , , , , , True) = "mousedown" AndAlso ExerciseSession.memorizza(, , , , , , , , True) = "p" Then
            Dim p As New PointF(ExerciseSession.memorizza(, , , , , , , , , , , , , , True) - MainForm.p.Left, ExerciseSession.memorizza(, , , , , , , , , , , , , , , True) - MainForm.p.Top)
            If punti.Count > 2 AndAlso punti(0) = punti(punti.Count - 1) Then Exit Sub
            If punti.Count > 2 AndAlso Math.Abs(p.X - punti(0).X) < 10 * rs AndAlso Math.Abs(p.Y - punti(0).Y) < 10 * rsh Then p = punti(0)
            punti.Add(p)
        ElseIf ev = "t" AndAlso ExerciseSession.memorizza(, , , , , , , True) = " " AndAlso punti.Count > 0 Then
            punti.RemoveAt(punti.Count - 1)
        Else
            Exit Sub
        End If
        N_PUNTI = punti.Count
        MainForm.ok.Enabled = True
        Using g = Graphics.FromImage(MainForm.p.Image), penna As New Pen(colore_l, spessore_l)
            g.Clear(Color.Transparent)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If punti.Count > 1 Then g.DrawLines(penna, punti.ToArray())
            For Each q In punti
                g.FillEllipse(Brushes.Red, q.X - 2 * spessore_l, q.Y - 2 * spessore_l, 4 * spessore_l, 4 * spessore_l)
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' cards to shuffle: in which order, and to which places
    Private ordine_m, posto_m As Object

    ''' <summary>
    ''' 'Enter' shuffles and deals: card ordine(i) goes to the place of card posto(i), and every
    ''' card is turned face down.
    ''' </summary>
    Public Sub att_mesc_carte(ordine As Object, posto As Object, coperte As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            ordine_m = ordine
            posto_m = posto
            arma()
        ElseIf ev = "ok" Then
            Dim posti = CType(posto_m, IEnumerable).Cast(Of Object).Select(Function(k) p2_t(k).Location).ToArray()
            For i = 0 To UBound(ordine_m)
                p2_t(ordine_m(i)).Location = posti(i)
                gira(ordine_m(i), False)
            Next
            ExerciseSession.fine()
        End If
    End Sub

    ' the cards still to turn
    Private carte_g As New List(Of Integer)

    ' a click turns each card; all turned, it goes on
    Public Sub att_gira_carte(carte As Object, coperte As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                carte_g = CType(carte, IEnumerable).Cast(Of Integer).ToList()
                arma()
            Case 2
                If ev <> "f" OrElse ExerciseSession.memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Exit Sub
                Dim nome As String = ExerciseSession.memorizza(, , , , , , , , True)
                Dim k = carte_g.FirstOrDefault(Function(c) p2_t(c).Name = nome)
                If k = 0 Then Exit Sub
                gira(k, True)
                carte_g.Remove(k)
                If carte_g.Count = 0 Then Preparation.p_inizio(3, True)
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' the elements of the sets A and B
    Private ins_a_s, ins_b_s As Object

    ''' <summary>
    ''' The pupil drags the cards l1_t into the sets A and B of p_2elliss and confirms: a card must
    ''' lie in A exactly when its number is in ins_a, and in B exactly when it is in ins_b.
    ''' </summary>
    Public Sub att_spost_cart_ins1_ins2_ok(ins_a As Object, ins_b As Object, trascina As Object)
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                ins_a_s = ins_a
                ins_b_s = ins_b
                arma()
            Case 2
                If ev = "f" Then attiva.trascina(l1_t.Skip(1).Take(prep_la.n_l1))
                If ev <> "ok" Then Exit Sub
                For k = 1 To prep_la.n_l1
                    Dim c As New PointF(l1_t(k).Left + l1_t(k).Width / 2, l1_t(k).Top + l1_t(k).Height / 2)
                    If dentro(ellissi(0), c) <> (Array.IndexOf(ins_a_s, k) >= 0) Or dentro(ellissi(1), c) <> (Array.IndexOf(ins_b_s, k) >= 0) Then
                        ExerciseSession.errore()
                        Exit Sub
                    End If
                Next
                giusta()
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' if the point is in the ellipse
    Public Function dentro(r As RectangleF, p As PointF) As Boolean
        Dim x = (p.X - r.X - r.Width / 2) / (r.Width / 2)
        Dim y = (p.Y - r.Y - r.Height / 2) / (r.Height / 2)
        Return x * x + y * y <= 1
    End Function

End Module
