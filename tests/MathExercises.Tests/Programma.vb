Imports System.Reflection
Imports System.Threading

' un solo programma, una prova alla volta
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, through its own Main, on a thread of its own, and runs the tests'
''' steps on that thread as the pupil's events would.
''' </summary>
Public Module Programma

    Private avviata As MainForm
    Private ui As Thread

    ' la form del programma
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
            ' la form ha il suo thread (prima Invoke girerebbe su questo): si attende che partenza
            ' abbia aperto la schermata -1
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

    ' chiude il programma, perché il suo thread non sia interrotto a metà all'uscita
    Public Sub Chiudi()
        If avviata Is Nothing Then Exit Sub
        avviata.Invoke(Sub() Application.Exit())
        ui.Join(10000)
    End Sub

    ' esegue sul thread del programma
    Public Sub Su(azione As Action)
        Avvia().Invoke(azione)
    End Sub

    Public Function Leggi(Of T)(valore As Func(Of T)) As T
        Return CType(Avvia().Invoke(valore), T)
    End Function

    ' un clic del tasto sinistro sul controllo
    Public Sub Clic(c As Control)
        avviata.mouse_giu(c, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        avviata.mouse_su(c, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
    End Sub

    ' il tasto Enter, come lo riceve la form
    Public Sub Invio()
        GetType(MainForm).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(avviata, New Object() {New Message(), Keys.Enter})
    End Sub

    ' dalla schermata -1 al menu, poi alla lezione n
    Public Sub ApriLezione(n As Integer)
        n_intervento = -1
        comincia()
        Clic(CardTiles(1))
        Do Until CardTiles(n).Visible
            Clic(CardTiles(61))
        Loop
        Clic(CardTiles(n))
    End Sub

    ' scrive le risposte nelle celle da..da+n-1 della colonna, ognuna seguita da Enter
    Public Sub Scrivi(da As Integer, ParamArray risposte() As String)
        For k = 0 To UBound(risposte)
            tt(da + k).Text &= risposte(k)
            Invio()
        Next
    End Sub

End Module

' tutte le prove in una raccolta, che alla fine chiude il programma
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
