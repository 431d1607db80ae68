''' <summary>
''' The program's only window. Every event of its own controls is written with memorizza and then
''' handed to entrata.ritorno, as the carica_ modules do for the control arrays.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' The drawing sheet; mouse events from it are reported under the name "p" with index 0.
    ''' </summary>
    Friend WithEvents SourceControl As New foglio
    Friend WithEvents ok As New Button
    Friend WithEvents inizio As New Button
    Friend WithEvents t As New TextBox
    Friend WithEvents timer As New Timer
    ''' <summary>
    ''' Its Visible flag tells inizio_Click and the lessons' inizio whether a lesson's working
    ''' screen is up.
    ''' </summary>
    Friend ResultPanel As New Panel
    Friend ResultLabel As New Label
    ''' <summary>
    ''' Shows how many exercises remain, ult_eserc - esercx.
    ''' </summary>
    Friend conta_es As New Label
    Friend curs As New Label
    Friend ang As New Label
    Friend porta_cons As New Label
    Friend porta_spieg As New Label
    Friend Button1 As New Button
    Friend rtb As New RichTextBox
    Friend rtbm As New RichTextBox

    ''' <summary>
    ''' The drawing sheet ("p"). A plain PictureBox takes no focus, and the lessons focus it to
    ''' read the arrows, Space and Invio.
    ''' </summary>
    Friend Class foglio
        Inherits PictureBox
        Public Sub New()
            ' Selectable together with TabStop lets the sheet take focus, which it needs in order
            ' to receive KeyDown.
            SetStyle(ControlStyles.Selectable, True)
            TabStop = True
        End Sub
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            ' Returning True for every key stops arrows, Tab and Enter from being used for focus
            ' or dialog navigation, so they reach KeyDown.
            Return True
        End Function
        'disegna subito: quanto si disegna dopo con CreateGraphics non viene poi cancellato
        Public Overrides Sub Refresh()
            MyBase.Refresh()
            Game.dipingi()
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Clicking the sheet gives it focus, so the keys that follow arrive here.
            Focus()
            MyBase.OnMouseDown(e)
        End Sub
    End Class

    Public Shared Sub Main()
        Application.EnableVisualStyles()
        ' The default instance is run because the modules reach the controls through MainForm,
        ' which refers to that same instance.
        Application.Run(My.Forms.MainForm)
    End Sub

    Public Sub New()
        Text = "MathExercises"
        BackColor = Color.White
        ' Together with the next lines, this makes a borderless window covering the primary
        ' screen.
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Bounds = Screen.PrimaryScreen.Bounds
        WindowState = FormWindowState.Maximized
        ' Every control starts hidden; the screen routines make visible only what they use.
        For Each c As Control In New Control() {SourceControl, ok, inizio, t, ResultPanel, ResultLabel, conta_es, curs, ang, porta_spieg, Button1, rtb, rtbm, porta_cons}
            c.Visible = False
            Controls.Add(c)
        Next
        ' At 1 by 1 pixel and at the back, the panel covers nothing when visible, so turning it on
        ' marks a lesson as started without hiding other controls.
        ResultPanel.Size = New Size(1, 1)
        ResultPanel.SendToBack()
        ResultLabel.AutoSize = True
        conta_es.AutoSize = True
        ang.AutoSize = True
        curs.Text = "_"
        curs.AutoSize = True
        rtb.ReadOnly = True
        t.Top = 700
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Loading the form hands control to entrata.partenza.
        entrata.partenza()
    End Sub

    Private Sub SourceControl_MouseDown(sender As Object, e As MouseEventArgs) Handles SourceControl.MouseDown
        evento_mouse("p", 0, e, "mousedown")
    End Sub

    Private Sub SourceControl_MouseMove(sender As Object, e As MouseEventArgs) Handles SourceControl.MouseMove
        evento_mouse("p", 0, e, "mousemove")
    End Sub

    Private Sub SourceControl_MouseUp(sender As Object, e As MouseEventArgs) Handles SourceControl.MouseUp
        evento_mouse("p", 0, e, "mouseup")
    End Sub

    Private Sub SourceControl_KeyDown(sender As Object, e As KeyEventArgs) Handles SourceControl.KeyDown
        'dove c'è il pulsante ok, l'Invio sul foglio lo preme, come dicono le consegne
        If e.KeyCode = Keys.Enter AndAlso ok.Visible AndAlso ok.Enabled Then ok.PerformClick() : Return
        ' Returning after PerformClick keeps Enter from also being recorded as a sheet keydown,
        ' since ok_Click records and dispatches it; in memorizza, the third and fourth arguments
        ' name the control and its index, the thirteenth gives the kind of event and the fifteenth
        ' the key code.
        memorizza(True, Nothing, "p", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keydown", Nothing, CInt(e.KeyCode), Nothing, Nothing, Nothing, Nothing)
        ' Handled stops any further handling of the key by the sheet.
        e.Handled = True
        entrata.ritorno()
    End Sub

    Private Sub t_KeyDown(sender As Object, e As KeyEventArgs) Handles t.KeyDown
        memorizza(True, Nothing, "t", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keydown", Nothing, CInt(e.KeyCode), Nothing, Nothing, Nothing, Nothing)
        entrata.ritorno()
    End Sub

    Private Sub t_KeyPress(sender As Object, e As KeyPressEventArgs) Handles t.KeyPress
        ' A keypress stores the character code in the seventeenth position instead of a key code.
        memorizza(True, Nothing, "t", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, AscW(e.KeyChar), Nothing, Nothing)
        entrata.ritorno()
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        ' OK is recorded with 1 in the second position and the kind "mousedown".
        memorizza(True, 1, "ok", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        entrata.ritorno()
    End Sub

    ''' <summary>
    ''' The first press of a lesson finds the result panel hidden and runs the lesson's own
    ''' inizio, which prepares the panel and opens exercise 1; later presses go to the lesson.
    ''' </summary>
    Private Sub inizio_Click(sender As Object, e As EventArgs) Handles inizio.Click
        ' Recording comes first because p_schermo, reached through the lesson's inizio, calls
        ' entrata.ritorno, and exercise 1 builds its screen only when it finds this "inizio" event
        ' stored.
        memorizza(True, 1, "inizio", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        If ResultPanel.Visible Then
            entrata.ritorno()
        Else
            inizio_intervento()
        End If
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        ' Each tick takes the same route as a key, so a timed drill sees it as a "timer" event.
        memorizza(True, Nothing, "timer", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "timer", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        entrata.ritorno()
    End Sub

    Private Sub MainForm_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        ' Clicks on the bare form are reported as the control "form".
        evento_mouse("form", 0, e, "mousedown")
    End Sub

    Private Sub inizio_intervento()
        ' n_intervento picks the module whose inizio runs: negative values are the service
        ' screens, 0 is the menu and 1 to 60 are the interventions; -4 and any value outside -7 to
        ' 60 start nothing.
        Select Case n_intervento
            Case -7 : int_schede.inizio()
            Case -6 : int_istr.inizio()
            Case -5 : int_codice.inizio()
            Case -3 : ReviewIntervention.inizio()
            Case -2 : ObjectivesIntervention.inizio()
            Case -1 : InterventionMinus1.inizio()
            Case 0 : Intervention00.inizio()
            Case 1 : ExerciseRunner.inizio()
            Case 2 : ExerciseModule.inizio()
            Case 3 : Exercises.inizio()
            Case 4 : DivisionExerciseModule.inizio()
            Case 5 : ExerciseController.inizio()
            Case 6 : ExerciseFlow.inizio()
            Case 7 : ExerciseController2.inizio()
            Case 8 : Intervention08.inizio()
            Case 9 : ExerciseModule2.inizio()
            Case 10 : ExerciseController3.inizio()
            Case 11 : ExerciseRunner2.inizio()
            Case 12 : ExerciseRunner3.inizio()
            Case 13 : ExerciseScreen.inizio()
            Case 14 : AbacusExerciseSession.inizio()
            Case 15 : ExerciseRunner4.inizio()
            Case 16 : ExerciseController4.inizio()
            Case 17 : ExerciseController5.inizio()
            Case 18 : ExerciseRunner5.inizio()
            Case 19 : ExerciseFlow2.inizio()
            Case 20 : ExerciseRunner6.inizio()
            Case 21 : ExerciseRunner7.inizio()
            Case 22 : ExerciseFlow3.inizio()
            Case 23 : IntegerExercises.inizio()
            Case 24 : MultiplicationExercises.inizio()
            Case 25 : ExerciseModule3.inizio()
            Case 26 : ExerciseRunner8.inizio()
            Case 27 : ExerciseRunner9.inizio()
            Case 28 : MultiplicationDrills.inizio()
            Case 29 : ExerciseFlow4.inizio()
            Case 30 : SymmetryLesson.inizio()
            Case 31 : DivisionExercises.inizio()
            Case 32 : ExerciseRunner10.inizio()
            Case 33 : ExerciseModule4.inizio()
            Case 34 : ExerciseRunner11.inizio()
            Case 35 : ExerciseModule5.inizio()
            Case 36 : ExerciseRunner12.inizio()
            Case 37 : ExerciseRunner13.inizio()
            Case 38 : ExerciseRunner14.inizio()
            Case 39 : ExerciseModule6.inizio()
            Case 40 : TransformationExercises.inizio()
            Case 41 : ExerciseModule7.inizio()
            Case 42 : ExerciseRunner15.inizio()
            Case 43 : ExerciseFlow5.inizio()
            Case 44 : ExerciseModule8.inizio()
            Case 45 : ExerciseRunner16.inizio()
            Case 46 : ExerciseController6.inizio()
            Case 47 : ExerciseRunner17.inizio()
            Case 48 : ExerciseSet.inizio()
            Case 49 : SymmetryExercises.inizio()
            Case 50 : ExerciseLogic.inizio()
            Case 51 : ExerciseRunner18.inizio()
            Case 52 : ExerciseRunner19.inizio()
            Case 53 : DivisionExercises2.inizio()
            Case 54 : DivisionExerciseRunner.inizio()
            Case 55 : ExerciseRunner20.inizio()
            Case 56 : ExerciseModule9.inizio()
            Case 57 : ExerciseRunner21.inizio()
            Case 58 : ExerciseRunner22.inizio()
            Case 59 : ExerciseRunner23.inizio()
            Case 60 : ExerciseModule10.inizio()
        End Select
    End Sub
End Class
