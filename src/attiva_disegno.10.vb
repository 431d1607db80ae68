' Runs a three-step exercise in which the user must reshape a triangle, defined by the three
' points in CLICCX and CLICCY, into an acute isosceles one. The shared counter sotto_es selects
' the step. Step 1 shows the rounded corner angles in ResultLabel and moves on to step 2. Step 2
' reads the latest input from memorizza, moves the third point with the arrow keys and checks the
' shape on Enter. Step 3 calls Finish once memorizza reports "inizio".
Partial Module attiva_disegno
    Sub att_modifica_triangolo_ok_iso_acut()
        ' sotto_es holds the current step and is read on every call, so each call runs only one
        ' branch.
        Select Case sotto_es
            Case 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                ' The label is placed at the top-left corner of SourceControl and brought to the
                ' front so the angle readout sits over the drawing.
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                ' calcola_ang is called three times with the points rotated one place each time
                ' (0,1,2 then 1,2,0 then 2,0,1), so each corner takes each argument position once
                ' and all three angles are produced.
                Dim x1 As Object = CLICCX(0)
                Dim x2 As Object = CLICCX(1)
                Dim x3 As Object = CLICCX(2)
                Dim y1 As Object = CLICCY(0)
                Dim y2 As Object = CLICCY(1)
                Dim y3 As Object = CLICCY(2)
                Dim ang1 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                x1 = CLICCX(1)
                x2 = CLICCX(2)
                x3 = CLICCX(0)
                y1 = CLICCY(1)
                y2 = CLICCY(2)
                y3 = CLICCY(0)
                Dim ang2 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                x1 = CLICCX(2)
                x2 = CLICCX(0)
                x3 = CLICCX(1)
                y1 = CLICCY(2)
                y2 = CLICCY(0)
                y3 = CLICCY(1)
                Dim ang3 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                ' CInt rounds to the nearest whole number, with halves going to the even number,
                ' so 70.5 shows as 70 and 71.5 as 72.
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2
            Case 2
                Dim controllo, evento, keycode As Object
                Dim indice As Object
                Dim aggiornatasto As Boolean = False
                ' These four calls differ only in which argument is True. That position decides
                ' which stored value comes back: the control tag, the event name, an index or the
                ' key code.
                controllo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                evento = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                indice = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True _
 , Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                keycode = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                If controllo = "p" Then
                    If evento = "keydown" Then
                        ' Drawing the current outline in the background colour erases it before
                        ' the point moves. Without this, each key press would leave the old lines
                        ' on screen.
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, MainForm.SourceControl.BackColor, 3)
                        ' Only the third corner moves, 2 pixels per arrow key press.
                        If keycode = Keys.Up Then CLICCY(2) = CLICCY(2) - 2
                        If keycode = Keys.Down Then CLICCY(2) = CLICCY(2) + 2
                        If keycode = Keys.Left Then CLICCX(2) = CLICCX(2) - 2
                        If keycode = Keys.Right Then CLICCX(2) = CLICCX(2) + 2
                        ' The moved triangle is drawn in red at width 3, and the angles are worked
                        ' out again so the label follows each 2-pixel step.
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                        Dim x1 As Object = CLICCX(0)
                        Dim x2 As Object = CLICCX(1)
                        Dim x3 As Object = CLICCX(2)
                        Dim y1 As Object = CLICCY(0)
                        Dim y2 As Object = CLICCY(1)
                        Dim y3 As Object = CLICCY(2)
                        Dim ang1 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                        x1 = CLICCX(1)
                        x2 = CLICCX(2)
                        x3 = CLICCX(0)
                        y1 = CLICCY(1)
                        y2 = CLICCY(2)
                        y3 = CLICCY(0)
                        Dim ang2 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                        x1 = CLICCX(2)
                        x2 = CLICCX(0)
                        x3 = CLICCX(1)
                        y1 = CLICCY(2)
                        y2 = CLICCY(0)
                        y3 = CLICCY(1)
                        Dim ang3 As Object = calcola_ang(x1, x2, x3, y1, y2, y3)
                        MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                    End If
                End If
                ' Enter matches none of the arrow keys, so the block above redraws the
                ' triangle unchanged before this check runs.
                If controllo = "p" Then
                    If evento = "keydown" Then
                        If keycode = Keys.Enter Then
                            Dim ang00 As Object
                            Dim ang01 As Object
                            Dim ang02 As Object
                            Dim x1 As Object = CLICCX(0)
                            Dim x2 As Object = CLICCX(1)
                            Dim x3 As Object = CLICCX(2)
                            Dim y1 As Object = CLICCY(0)
                            Dim y2 As Object = CLICCY(1)
                            Dim y3 As Object = CLICCY(2)
                            ang00 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            x1 = CLICCX(1)
                            x2 = CLICCX(2)
                            x3 = CLICCX(0)
                            y1 = CLICCY(1)
                            y2 = CLICCY(2)
                            y3 = CLICCY(0)
                            ang01 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            x1 = CLICCX(2)
                            x2 = CLICCX(0)
                            x3 = CLICCX(1)
                            y1 = CLICCY(2)
                            y2 = CLICCY(0)
                            y3 = CLICCY(1)
                            ang02 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            MainForm.ResultLabel.Text = CInt(ang00) & " - " & CInt(ang01) & " - " & CInt(ang02)
                            Dim isoscele As Boolean = False
                            Dim acuto As Boolean = False
                            Dim giusto As Boolean = False
                            aggiornatasto = False
                            ' Only the rounded angles are compared. In a triangle two equal angles
                            ' must each be under 90, so once ang00 equals ang02, testing ang01 <
                            ' 90 makes every angle acute. For example, 70.4, 39.2 and 70.4 round
                            ' to 70, 39 and 70, which passes. By contrast, 50, 80 and 50 round the
                            ' same way but still pass, while 40, 100 and 40 fail on the acute
                            ' test.
                            If CInt(ang00) - CInt(ang02) = 0 Then isoscele = True
                            If CInt(ang01) < 90 Then acuto = True
                            If isoscele And acuto Then
                                giusto = True
                                ' On success, esatto and then p_inizio(3, True) are called, in
                                ' that order.
                                esatto()
                                p_inizio(3, True)
                            End If
                            ' This code leaves sotto_es unchanged on a wrong answer, so later
                            ' arrow keys keep moving the third point and Enter checks the shape
                            ' again.
                            If giusto = False Then errore()
                        End If
                    End If
                End If
            ' This step only waits for the control tag "inizio" and ignores every other input.
            Case 3
                Dim controllo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If controllo = "inizio" Then Finish()
        End Select
    End Sub
End Module
