''' <summary>
''' The start-up form. Every module reaches it through its default instance (MainForm.ok ...).
''' It records what the pupil does and hands each event to entrata's ritorno.
''' </summary>
Public Class MainForm
    Inherits Form

    Friend WithEvents ok As New Button With {.Name = "ok", .Text = "OK", .Visible = False}
    Friend WithEvents inizio As New Button With {.Name = "inizio", .Text = "Start", .Visible = False}
    Friend WithEvents ReturnButton As New Button With {.Name = "ReturnButton", .Text = "Return", .Visible = False}
    Friend conta_es As New Label With {.Name = "conta_es", .Visible = False, .TextAlign = ContentAlignment.MiddleCenter}
    Friend t_spieg As New Label With {.Name = "t_spieg", .Visible = False, .BorderStyle = BorderStyle.FixedSingle}
    Friend WithEvents p As New PictureBox With {.Name = "p", .Visible = False}
    Friend curs As New Label With {.Name = "curs", .Visible = False, .BackColor = Color.Red}

    ' one event at a time
    Private occupato As Boolean

    Public Sub New()
        Text = "MathExercises"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        BackColor = Color.LightSteelBlue
        KeyPreview = True
        Controls.AddRange(New Control() {ok, inizio, ReturnButton, conta_es, t_spieg, p, curs})
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Bounds = Screen.PrimaryScreen.Bounds
        partenza()
    End Sub

    ''' <summary>
    ''' Lays out the lesson frame on the right of the exercise area (800x600 scaled by rs, rsh).
    ''' </summary>
    Public Sub disponi()
        Dim f As New Font("Arial", 12 * rsh, FontStyle.Bold)
        conta_es.Bounds = New Rectangle(570 * rs, 5 * rsh, 225 * rs, 35 * rsh)
        t_spieg.Bounds = New Rectangle(570 * rs, 45 * rsh, 225 * rs, 340 * rsh)
        inizio.Bounds = New Rectangle(570 * rs, 395 * rsh, 225 * rs, 55 * rsh)
        ok.Bounds = New Rectangle(570 * rs, 460 * rsh, 225 * rs, 55 * rsh)
        ReturnButton.Bounds = New Rectangle(570 * rs, 530 * rsh, 225 * rs, 55 * rsh)
        For Each c As Control In New Control() {inizio, ok, ReturnButton}
            c.Font = f
        Next
        conta_es.Font = New Font("Arial", 18 * rsh, FontStyle.Bold)
        t_spieg.Font = New Font("Arial", 10 * rsh)
        t_spieg.BackColor = Color.LightYellow
    End Sub

    ''' <summary>
    ''' Records one event in the event memory and hands it to the current screen.
    ''' </summary>
    Private Sub registra(tipo As String, Optional sotto As String = Nothing, Optional nome As String = Nothing, Optional tasti As Object = Nothing, Optional punto As Point = Nothing)
        esegui(Sub()
                   ExerciseSession.memorizza(, , , , , , , tasti, nome, , , tipo, , sotto, punto.X, punto.Y)
                   entrata.ritorno()
               End Sub)
    End Sub

    ' events that arrive while another is running are ignored
    Private Sub esegui(azione As Action)
        If occupato Then Exit Sub
        occupato = True
        Try
            azione()
        Finally
            occupato = False
        End Try
    End Sub

    Private Sub inizio_Click(sender As Object, e As EventArgs) Handles inizio.Click
        registra("inizio")
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        registra("ok")
    End Sub

    Private Sub ReturnButton_Click(sender As Object, e As EventArgs) Handles ReturnButton.Click
        esegui(Sub()
                   ExerciseSession.memorizza(, , , , , , , , , , , "")
                   Preparation.inizio_intervento()
                   comincia()
               End Sub)
    End Sub

    ' Enter acts as ok, or as inizio when there is no ok
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Enter Then
            If ok.Visible And ok.Enabled Then
                registra("ok")
            ElseIf inizio.Visible And inizio.Enabled Then
                registra("inizio")
            End If
            Return True
        End If
        ' the space bar corrects the drawing: it does not press the focused button
        If keyData = Keys.Space And TypeOf ActiveControl Is Button Then
            registra("t", , , " ")
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ' a typed character: the typing checkers' boxes are read-only, and the checkers
    ' write it
    Public Sub tasto(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        registra("t", , ActiveControl?.Name, e.KeyChar)
    End Sub

    ''' <summary>
    ''' Mouse over the form or over a control of the loaded sets: the control is found by position,
    ''' so that disabled cells count too.
    ''' </summary>
    Private Sub mouse(sender As Object, e As MouseEventArgs, sotto As String)
        Dim punto As Point = PointToClient(CType(sender, Control).PointToScreen(e.Location))
        Dim nome As String = Nothing
        For Each c As Control In Controls
            If c.Visible And c.Bounds.Contains(punto) And c.Name <> "" Then
                nome = c.Name
                Exit For
            End If
        Next
        ' outside every control, the event stays with the one that has the mouse (a dragged card)
        If nome Is Nothing And sender IsNot Me Then nome = CType(sender, Control).Name
        If nome IsNot Nothing Then registra("f", sotto, nome, e.Button, punto)
    End Sub

    Public Sub mouse_muove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, p.MouseMove
        mouse(sender, e, "mousemove")
    End Sub

    Public Sub mouse_giu(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, p.MouseDown
        mouse(sender, e, "mousedown")
    End Sub

    Public Sub mouse_su(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, p.MouseUp
        mouse(sender, e, "mouseup")
    End Sub

End Class
