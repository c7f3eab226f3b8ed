Imports System.Reflection
Imports System.Threading

' one program, one test at a time
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, through its own Main, on a thread of its own, and runs the tests'
''' steps on that thread as the pupil's events would.
''' </summary>
Public Module Programma

    Private avviata As MainForm
    Private ui As Thread

    ' the program's form
    Public ReadOnly Property Forma As MainForm
        Get
            Return Avvia()
        End Get
    End Property

    Public Function Avvia() As MainForm
        If avviata Is Nothing Then
            ui = New Thread(Sub() Global.MathExercises.My.MyApplication.Main(New String() {})) With {.IsBackground = True}
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
            ' the form has its own thread (before, Invoke would run here): wait until partenza
            ' has opened screen -1
            Do Until Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired
                Thread.Sleep(100)
            Loop
            avviata = Application.OpenForms(0)
            Do Until CBool(avviata.Invoke(Function() CardTiles(6) IsNot Nothing AndAlso CardTiles(6).Visible))
                Thread.Sleep(100)
            Loop
        End If
        Return avviata
    End Function

    ' closes the program, so that its thread is not cut off halfway at exit
    Public Sub Chiudi()
        If avviata Is Nothing Then Exit Sub
        avviata.Invoke(Sub() Application.Exit())
        ui.Join(10000)
    End Sub

    ' runs on the program's thread
    Public Sub Su(azione As Action)
        Avvia().Invoke(azione)
    End Sub

    Public Function Leggi(Of T)(valore As Func(Of T)) As T
        Return CType(Avvia().Invoke(valore), T)
    End Function

    ' a left-button click on the control
    Public Sub Clic(c As Control, Optional tasto As MouseButtons = MouseButtons.Left)
        Clic(c, New Point(2, 2), tasto)
    End Sub

    ' a click at punto in the control
    Public Sub Clic(c As Control, punto As Point, Optional tasto As MouseButtons = MouseButtons.Left)
        avviata.mouse_giu(c, New MouseEventArgs(tasto, 1, punto.X, punto.Y, 0))
        avviata.mouse_su(c, New MouseEventArgs(tasto, 1, punto.X, punto.Y, 0))
    End Sub

    ' the Enter key, as the form receives it
    Public Sub Invio()
        GetType(MainForm).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(avviata, New Object() {New Message(), Keys.Enter})
    End Sub

    ' types the text, as the form receives it
    Public Sub Batti(testo As String)
        For Each c In testo
            avviata.tasto(avviata, New KeyPressEventArgs(c))
        Next
    End Sub

    ' drags the control, held at its right end, until its corner is at the point
    Public Sub Trascina(c As Control, verso As Point)
        Dim presa As New Point(c.Width - 3, c.Height \ 2)
        avviata.mouse_giu(c, New MouseEventArgs(MouseButtons.Left, 1, presa.X, presa.Y, 0))
        avviata.mouse_muove(c, New MouseEventArgs(MouseButtons.Left, 0, verso.X - c.Left + presa.X, verso.Y - c.Top + presa.Y, 0))
        avviata.mouse_su(c, New MouseEventArgs(MouseButtons.Left, 1, presa.X, presa.Y, 0))
    End Sub

    ' the private state of a program module
    Public Function Campo(modulo As Type, nome As String) As Object
        Return modulo.GetField(nome, BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    Public Sub Respinta()
        Assert.StartsWith("Wrong", avviata.t_spieg.Text)
        Assert.Equal(2, sotto_es)
    End Sub

    ''' <summary>
    ''' Answers the open lesson as a pupil would, exercise by exercise, to its end, reading what the
    ''' armed checker expects. With sbaglia, the first answer is first given wrong and must be refused.
    ''' </summary>
    Public Sub Risolvi(sbaglia As Boolean)
        ' the checkers' state is read only after the exercise has armed them
        azzera()
        avviata.inizio.PerformClick()
        For passo = 1 To 1000
            If Not avviata.inizio.Visible And Not avviata.ok.Visible Then Exit Sub
            Assert.True(Intero(avviata.Controls("cons")), "The instruction is cut: " & avviata.Controls("cons").Text)
            If avviata.inizio.Enabled Then
                avviata.inizio.PerformClick()
                Continue For
            End If
            Dim risp = Campo(GetType(attiva_scrivi), "risp")
            Dim chiavi = Campo(GetType(att_risp), "chiavi_c")
            Dim chiave = Campo(GetType(attiva), "chiave_a")
            Dim voci = Campo(GetType(attiva), "voci")
            Dim bersaglio As Decimal = Campo(GetType(attiva), "bersaglio")
            Dim cerchi_x = Campo(GetType(attiva), "cerchi_x")
            Dim strisce = l2_t.Skip(1).Concat(l3_t.Skip(1)).Where(Function(c) c.Visible And c.Tag = "marcato").ToArray()
            If risp IsNot Nothing AndAlso Not Campo(GetType(attiva_scrivi), "caselle_s")(0).ReadOnly Then
                Dim casella As TextBox = Campo(GetType(attiva_scrivi), "caselle_s")(0)
                If sbaglia Then casella.Text = "#" : Invio() : Respinta()
                casella.Text = risp(0)
                Invio()
            ElseIf risp IsNot Nothing Then
                If sbaglia Then Batti("#") : Respinta()
                For k = Campo(GetType(attiva_scrivi), "carta") To UBound(risp)
                    Batti(risp(k))
                    Invio()
                Next
            ElseIf Campo(GetType(attiva), "risp") IsNot Nothing Then
                ' the timed column, from the expected cell down
                Dim cella = Campo(GetType(attiva), "cella")
                If sbaglia Then tt(cella).Text &= "#" : Invio() : Respinta() : tt(cella).Text = tt(cella).Tag
                For k = cella To 10
                    tt(k).Text &= Campo(GetType(attiva), "risp")(k - 1)
                    Invio()
                Next
            ElseIf chiavi IsNot Nothing Then
                Dim serie As Control() = Campo(GetType(att_risp), "serie_c")
                Dim altra = Enumerable.Range(1, UBound(serie)).FirstOrDefault(Function(k) serie(k).Visible And Array.IndexOf(chiavi, k) < 0)
                If sbaglia And altra > 0 Then Clic(serie(altra)) : Respinta()
                For Each k In chiavi
                    Assert.True(serie(k).Visible, "The right answer " & k & " is not on screen at exercise " & esercx & ", variant " & [Variant])
                    Clic(serie(k))
                Next
            ElseIf Campo(GetType(attiva), "carte_s") IsNot Nothing Then
                ' each phrase onto the block, before them, with the same text
                If sbaglia Then Invio() : Respinta()
                Dim carte = Campo(GetType(attiva), "carte_s")
                Dim blocchi = l1_t.Skip(1).Take(carte(0) - 1).ToList()
                For Each k In carte
                    Dim b = blocchi.First(Function(x) String.Equals(x.Text, l1_t(k).Text, StringComparison.OrdinalIgnoreCase))
                    blocchi.Remove(b)
                    Trascina(l1_t(k), b.Location)
                Next
                Invio()
            ElseIf Campo(GetType(attiva), "ins_a_s") IsNot Nothing Then
                ' each card to a free spot in the right part of the diagram
                If sbaglia Then Invio() : Respinta()
                Dim a = Campo(GetType(attiva), "ins_a_s"), b = Campo(GetType(attiva), "ins_b_s")
                Dim usati As New List(Of Point)
                For k = 1 To prep_la.n_l1
                    Dim c = l1_t(k)
                    Dim posto = Function(q As Point) attiva.dentro(prep_fig.ellissi(0), q + New Size(c.Width / 2, c.Height / 2)) = (Array.IndexOf(a, k) >= 0) And attiva.dentro(prep_fig.ellissi(1), q + New Size(c.Width / 2, c.Height / 2)) = (Array.IndexOf(b, k) >= 0)
                    If posto(c.Location) Then Continue For
                    Dim r = RectangleF.Union(prep_fig.ellissi(0), prep_fig.ellissi(1))
                    Dim p = (From y In Enumerable.Range(0, 30) From x In Enumerable.Range(0, 30) Select New Point(r.X + x * c.Width * 1.1, r.Y + y * c.Height * 1.2)).First(Function(q) posto(q) And Not usati.Contains(q))
                    usati.Add(p)
                    Trascina(c, p)
                Next
                Invio()
            ElseIf Campo(GetType(attiva), "ordine_m") IsNot Nothing Then
                ' once the cards are dealt, the lesson goes on by itself
                Invio()
                GetType(attiva).GetField("ordine_m", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
                Continue For
            ElseIf Campo(GetType(attiva), "carte_g") IsNot Nothing Then
                For Each k In Campo(GetType(attiva), "carte_g").ToArray()
                    Clic(p2_t(k))
                Next
            ElseIf voci IsNot Nothing Then
                If sbaglia Then Batti("#") : Respinta()
                For k = Campo(GetType(attiva), "voce") To UBound(voci)
                    Batti(voci(k))
                Next
            ElseIf bersaglio >= 0 Then
                If sbaglia And valore_abaco() <> bersaglio Then Invio() : Respinta()
                Dim cifre = CLng(bersaglio * 10 ^ aste_d)
                For k = aste_i + aste_d To 1 Step -1
                    Do Until grani(k) = cifre Mod 10
                        Clic(pt(k), If(grani(k) < cifre Mod 10, MouseButtons.Left, MouseButtons.Right))
                    Loop
                    cifre = cifre \ 10
                Next
                Invio()
            ElseIf Campo(GetType(attiva), "bersaglio_g") IsNot Nothing Then
                ' the bar at the height of the value asked
                If sbaglia Then Invio() : Respinta()
                Dim valore As Double = Campo(GetType(attiva), "bersaglio_g")
                Clic(avviata.p, New Point((prep_fig.asse_g + 5) * rs, (prep_fig.base_g - valore * prep_fig.unita_g - prep_fig.cima_g) * rsh))
                Invio()
            ElseIf Campo(GetType(attiva), "spessore_l") > 0 Then
                ' draws polygons, convex or with one, two or three reflex vertices, until one passes
                For Each lati In {3, 4, 5, 6, 7, 8}
                    For Each rientranti As Integer() In {New Integer() {}, New Integer() {0}, New Integer() {0, 3}, New Integer() {0, 2, 4}}
                        If avviata.inizio.Enabled Or rientranti.Any(Function(i) i >= lati) Then Continue For
                        Dim vertici = Enumerable.Range(0, lati + 1).Select(Function(i) Poligono(lati, i Mod lati, rientranti.Contains(i Mod lati))).ToArray()
                        For Each v In vertici
                            Clic(avviata.p, v)
                        Next
                        Invio()
                        If Not avviata.inizio.Enabled Then Batti(New String(" "c, vertici.Length))
                    Next
                Next
            ElseIf cerchi_x IsNot Nothing Then
                Dim colorare As Integer = Campo(GetType(attiva), "colorare")
                Dim settori As Integer = Campo(GetType(attiva), "settori")
                Dim r As Integer = Campo(GetType(attiva), "raggio")
                ' a fraction the circles cannot show: go on
                If Campo(GetType(attiva), "sc_c") = colorare Then Invio() : azzera() : Continue For
                If sbaglia Then Invio() : Respinta()
                For k = 0 To colorare - 1
                    ' the middle point of sector k Mod settori of circle k \ settori
                    Dim a = (-90 + (k Mod settori + 0.5) * 360 / settori) * Math.PI / 180
                    Dim c = k \ settori
                    Clic(avviata.p, New Point((cerchi_x(c) + r / 2 * Math.Cos(a)) * rs, (Campo(GetType(attiva), "cerchi_y")(c) + r / 2 * Math.Sin(a)) * rsh))
                Next
                Invio()
            ElseIf strisce.Any() Then
                ' the lesson counts the colored strips itself: numbers near the given one are tried
                Dim c0 = strisce.Count(Function(c) c.BackColor <> Color.White)
                If sbaglia Then Invio() : Respinta()
                For d = 1 To strisce.Length
                    For Each n In {c0 + d, c0 - d}
                        If n < 0 Or n > strisce.Length Or avviata.inizio.Enabled Then Continue For
                        For k = 0 To strisce.Length - 1
                            If k < n <> (strisce(k).BackColor <> Color.White) Then avviata.mouse_muove(avviata, New MouseEventArgs(If(k < n, MouseButtons.Left, MouseButtons.Right), 0, strisce(k).Left + 2, strisce(k).Top + 2, 0))
                        Next
                        Invio()
                    Next
                Next
            ElseIf chiave IsNot Nothing Then
                Dim n = UBound(chiave) + 1
                If sbaglia Then Trascina(l2_t(31), New Point(l2_t(chiave(0) Mod n + 1).Right, l2_t(chiave(0) Mod n + 1).Top)) : Respinta()
                For j = 1 To n
                    Trascina(l2_t(30 + j), New Point(l2_t(chiave(j - 1)).Right, l2_t(chiave(j - 1)).Top))
                Next
            Else
                Assert.Fail("No checker is armed at exercise " & esercx & ", variant " & [Variant])
            End If
            ' the cards turned over are not praised
            Dim lodata = Campo(GetType(attiva), "carte_g") Is Nothing
            sbaglia = False
            azzera()
            Assert.True(avviata.inizio.Enabled, "Exercise " & esercx & ", variant " & [Variant] & " did not pass: " & avviata.t_spieg.Text)
            If lodata Then Assert.StartsWith("Right!", avviata.t_spieg.Text)
        Next
        Assert.Fail("The lesson did not end")
    End Sub

    ' vertex i of a polygon centered at (280, 250) on the sheet, reflex or not, in the sheet's pixels
    Private Function Poligono(lati As Integer, i As Integer, rientrante As Boolean) As Point
        Dim a = (-90 + i * 360 / lati) * Math.PI / 180
        Dim r = If(rientrante, 50, 150)
        Return New Point((280 + r * Math.Cos(a)) * rs, (250 + r * Math.Sin(a)) * rsh)
    End Function

    Private Sub azzera()
        GetType(attiva).GetField("spessore_l", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, 0)
        GetType(attiva_scrivi).GetField("risp", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(att_risp).GetField("chiavi_c", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(attiva).GetField("chiave_a", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(attiva).GetField("voci", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        For Each nome In {"cerchi_x", "carte_s", "ins_a_s", "ordine_m", "carte_g", "bersaglio_g", "risp"}
            GetType(attiva).GetField(nome, BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        Next
        GetType(attiva).GetField("bersaglio", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, -1D)
    End Sub

    ' from screen -1 to the menu, then to lesson n
    Public Sub ApriLezione(n As Integer)
        n_intervento = -1
        comincia()
        Clic(CardTiles(1))
        Do Until CardTiles(n).Visible
            Clic(CardTiles(61))
        Loop
        Clic(CardTiles(n))
    End Sub

    ' whether the text of the label or button shows whole, as the form draws it
    Public Function Intero(c As Control) As Boolean
        Using g = c.CreateGraphics()
            Return g.MeasureString(c.Text, c.Font, c.ClientSize.Width - c.Padding.Horizontal - If(TypeOf c Is Button, 8, 0)).Height <= c.ClientSize.Height - c.Padding.Vertical + 1
        End Using
    End Function

    ' the lesson n at exercise e, variant v, as after 'Start'
    Public Sub Salta(n As Integer, e As Integer, v As Integer)
        ApriLezione(n)
        avviata.inizio.PerformClick()
        esercx = e : [Variant] = v : sotto_es = 1
        ExerciseSession.scarica_es()
        ExerciseSession.memorizza(, , , , , , , , , , , "inizio")
        entrata.ritorno()
    End Sub

    ' writes the answers in cells da..da+n-1 of the column, each followed by Enter
    Public Sub Scrivi(da As Integer, ParamArray risposte() As String)
        For k = 0 To UBound(risposte)
            tt(da + k).Text &= risposte(k)
            Invio()
        Next
    End Sub

End Module

' all tests in one collection, which closes the program at the end
<CollectionDefinition("programma")>
Public Class ProgrammaAperto
    Implements ICollectionFixture(Of Chiusura)
End Class

Public Class Chiusura
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Programma.Chiudi()
    End Sub
End Class
