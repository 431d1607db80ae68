' Runs two interactive drawing exercises as step machines keyed on the shared sotto_es value, so
' each call handles one event and the phase recorded by the previous call picks the branch. Phase
' 1 copies the caller's geometry into Static variables that persist between calls, prepares the
' form and moves to phase 2. Later calls read the current event back through Game.memorizza and
' react to mouse, timer and ok messages. They report success through Game.esatto or
' ScreenPreparer.p_inizio and failure through Game.errore. The last phase of each routine waits
' for an inizio message and calls Game.fine.
Partial Module attiva_disegno

    ''' <summary>
    ''' Exercise in which the user must click every circular sector described by the parallel arrays
    ''' x1 to y3 with the shared raggio. The Static variables keep those arrays and the progress
    ''' between events, so phase 1 must run before any phase 2 call.
    ''' </summary>
    Public Sub att_risposte_sett_circ(x1, x2, x3, y1, y2, y3, raggio, color_a, color_b, spess, scroll)

        Static CanvasPanel
        Static PointX1
        Static PointX2
        Static PointX3
        Static PointY1
        Static PointY2
        Static PointY3
        Static Radius
        Static ColorA
        Static HitCount2
        Static Thickness2
        Static ColorB
        Static InitialIndex
        Static SelectedIndex
        Static ScrollValue
        ' One state per sector index: -1 until that sector is first hit and 2 afterwards. It holds
        ' 11 entries, indices 0 to 10.
        Static SlotStates(10)

        ' The phase is read once here, so setting sotto_es to 2 below takes effect only on the
        ' next call.
        Dim passo = sotto_es

        If passo = 1 Then

            CanvasPanel = MainForm.SourceControl
            PointX1 = x1
            PointX2 = x2
            PointX3 = x3
            PointY1 = y1
            PointY2 = y2
            PointY3 = y3
            Radius = raggio
            ColorA = color_a
            ColorB = color_b
            Thickness2 = spess
            ScrollValue = scroll

            ' Resetting progress here means that running phase 1 again restarts the exercise from
            ' zero hits.
            HitCount2 = 0
            InitialIndex = -1

            SelectedIndex = InitialIndex

            For LoopIndex = 0 To UBound(SlotStates)
                SlotStates(LoopIndex) = -1
            Next

            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2
            Exit Sub

        End If

        If passo = 2 Then

            ' One hit flag per sector. PointX1 sets the sector count, and the other point arrays
            ' are indexed the same way.
            Dim colpiti(UBound(PointX1)) As Object
            Dim tipo_mess As Object
            Dim oper As Object
            Dim xm As Object
            Dim ym As Object
            Dim trov As Object

            ' Each memorizza call passes True in a single argument position, and the four results
            ' are used as message type, operation, mouse x and mouse y.
            tipo_mess = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            oper = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            xm = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            ym = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            If tipo_mess = "p" Then

                If oper = "mousedown" Then

                    For LoopIndex = 0 To UBound(colpiti)
                        ' The sector coordinates and radius are multiplied by Scale, while xm and
                        ' ym are passed unchanged, so the hit test runs in scaled canvas space.
                        colpiti(LoopIndex) = prep_disegno.val_p_int_ang3(PointX1(LoopIndex) * Scale, PointX2(LoopIndex) * Scale, PointX3(LoopIndex) * Scale, PointY1(LoopIndex) * Scale, PointY2(LoopIndex) * Scale, PointY3(LoopIndex) * Scale, xm, ym, Radius * Scale)
                    Next
                    ' If several sectors contain the click, the highest index wins because each
                    ' later hit overwrites SelectedIndex.
                    For LoopIndex = 0 To UBound(colpiti)
                        If colpiti(LoopIndex) = True Then
                            trov = True
                            SelectedIndex = LoopIndex
                        End If
                    Next

                    ' trov is only assigned on a hit, so after a miss it stays Nothing and the
                    ' click is reported as an error.
                    If trov <> True Then
                        Game.errore()
                    End If

                    If trov = True Then

                        Game.esatto()

                        prep_disegno.p_sett_circ2(PointX1(SelectedIndex) * Scale, PointX2(SelectedIndex) * Scale, PointX3(SelectedIndex) * Scale, PointY1(SelectedIndex) * Scale, PointY2(SelectedIndex) * Scale, PointY3(SelectedIndex) * Scale, Radius * Scale, Thickness2, ColorA, ColorB)
                    End If

                    If trov = True Then
                        ' A sector counts only on its first hit. Clicking it again still redraws
                        ' and signals success but leaves HitCount2 unchanged. Example: with three
                        ' sectors, hits on 0, 0, 2, 1 give counts 1, 1, 2, 3.
                        If SlotStates(SelectedIndex) = -1 Then
                            HitCount2 += 1
                            SlotStates(SelectedIndex) = 2
                        End If
                    End If

                    ' Completion needs a distinct hit on every sector. With sectors 0 to 4 it
                    ' fires when HitCount2 reaches 5.
                    If HitCount2 = UBound(PointX1) + 1 Then
                        ScreenPreparer.p_inizio(3, ScrollValue)
                    End If

                End If

            End If

            Exit Sub

        End If

        ' In phase 3 only an inizio message is handled, and it ends the exercise.
        If passo = 3 Then

            Dim tipo_mess As Object

            tipo_mess = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            If tipo_mess = "inizio" Then

                Game.fine()

            End If

            Exit Sub

        End If

    End Sub


    ''' <summary>
    ''' Exercise in which the user rotates the moving arm of an angle with the mouse buttons until
    ''' the angle matches ang_da_rappr within dx, then confirms with the ok button. passo is the
    ''' amount added to the angle per step.
    ''' </summary>
    Public Function att_ingr_ang_ok(x, y, raggio, lung_ang, spess, color_a, color_b, iniz_ang, fin_ang, etich_gradi, car, ang_da_rappr, passo, dx, scroll)

        Static OriginX
        Static OriginY
        Static ArcRadius
        Static SweepLength
        Static StrokeWidth
        Static ArcColorA
        Static ArcColorB
        Static StartAngle
        Static EndAngle
        Static LabelDegrees
        Static Character
        Static RepresentedAngle
        Static [Step]
        Static ArcScroll
        Static Tolerance
        Static CurrentAngle
        Static StepDirection

        Dim giusto As Object

        If sotto_es = 1 Then

            OriginX = x
            OriginY = y
            ArcRadius = raggio
            SweepLength = lung_ang
            StrokeWidth = spess
            ArcColorA = color_a
            ArcColorB = color_b
            StartAngle = iniz_ang
            EndAngle = fin_ang
            LabelDegrees = etich_gradi
            Character = car
            RepresentedAngle = ang_da_rappr
            [Step] = passo
            ' The arm starts at fin_ang, so the angle shown at first measures fin_ang minus
            ' iniz_ang.
            CurrentAngle = EndAngle
            Tolerance = dx
            ArcScroll = scroll

            prep_disegno.DrawAngleArcAndLabel(OriginX, OriginY, ArcRadius, SweepLength, StrokeWidth, ArcColorA, ArcColorB, StartAngle, CurrentAngle, etich_gradi, Character)

            ' The canvas and the ok button are enabled and focused here so the user can produce
            ' the mouse and ok events that phase 2 handles.
            MainForm.SourceControl.Enabled = True

            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            MainForm.ok.Focus()

            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2

            Exit Function

        End If

        If sotto_es = 2 Then

            Dim tipo_mess As Object
            Dim oper2 As Object
            Dim bottone As Object

            tipo_mess = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            oper2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            bottone = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            If tipo_mess = "p" Then

                If oper2 = "mousedown" Then

                    ' Button 1 steps forward and button 2 steps backward. Any other button reuses
                    ' the last stored direction.
                    If bottone = 1 Then StepDirection = [Step]
                    If bottone = 2 Then StepDirection = -[Step]
                    CurrentAngle += StepDirection

                    ' The arm may only sweep from StartAngle to StartAngle plus 360, and a step
                    ' outside that range is undone. Example: StartAngle 0, passo 5, CurrentAngle
                    ' 360 and button 1 give 365, which is rejected and set back to 360.
                    If CurrentAngle <= StartAngle + 360 AndAlso CurrentAngle >= StartAngle Then

                        Dim g1 As Graphics = MainForm.SourceControl.CreateGraphics

                        ' Clearing the whole canvas removes the previous arm before it is redrawn.
                        ' The Graphics object is disposed before DrawAngleArcAndLabel draws.
                        g1.Clear(MainForm.SourceControl.BackColor)

                        g1.Dispose()

                        prep_disegno.DrawAngleArcAndLabel(OriginX, OriginY, ArcRadius, SweepLength, StrokeWidth, ArcColorA, ArcColorB, StartAngle, CurrentAngle, LabelDegrees, Character)

                        ' Phase 3 repeats the step every 100 ms while the button is held. A
                        ' mouseup event returns control to phase 2.
                        MainForm.timer.Interval = 100
                        MainForm.timer.Enabled = True

                        sotto_es = 3
                    Else
                        CurrentAngle -= StepDirection
                    End If

                End If

            End If

            If tipo_mess = "ok" Then

                ' The answer is the measured angle, CurrentAngle minus StartAngle. Example:
                ' StartAngle 30, ang_da_rappr 90, dx 2 and CurrentAngle 121 give |121-30-90| = 1,
                ' which is within tolerance.
                If Math.Abs(CurrentAngle - StartAngle - RepresentedAngle) <= Tolerance Then
                    giusto = True
                End If
                ' giusto stays Nothing unless the test passes, so a miss reports an error and
                ' phase 2 keeps waiting for more input.
                If giusto <> True Then
                    Game.errore()
                End If

                If giusto = True Then
                    ScreenPreparer.p_inizio(4, ArcScroll)
                End If

            End If

            Exit Function

        End If

        If sotto_es = 3 Then

            Dim tipo_mess As Object
            Dim oper2 As Object

            tipo_mess = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            oper2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

            If tipo_mess = "timer" AndAlso oper2 = "timer" Then

                ' The bounds are checked on the angle before the step is added. When the angle
                ' sits exactly at StartAngle, the repeat stops.
                If CurrentAngle > StartAngle Then

                    If CurrentAngle < StartAngle + 360 Then

                        CurrentAngle += StepDirection
                        Dim g1 As Graphics = MainForm.SourceControl.CreateGraphics()

                        g1.Clear(MainForm.SourceControl.BackColor)

                        g1.Dispose()
                        prep_disegno.DrawAngleArcAndLabel(OriginX, OriginY, ArcRadius, SweepLength, StrokeWidth, ArcColorA, ArcColorB, StartAngle, CurrentAngle, LabelDegrees, Character)

                    End If
                End If

            End If

            ' Releasing the button stops the timer and returns to single stepping per click.
            If tipo_mess = "p" AndAlso oper2 = "mouseup" Then

                MainForm.timer.Enabled = False
                sotto_es = 2

            End If

            Exit Function

        End If

        If sotto_es = 4 Then

            Dim tipo_mess As Object

            tipo_mess = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            ' In phase 4 only an inizio message is handled, and it ends the exercise.
            If tipo_mess = "inizio" Then

                Game.fine()

            End If

            Exit Function

        End If

    End Function

End Module
