' Runs a triangle exercise in which the user moves one vertex with the arrow keys until the
' triangle is scalene and acute, using sotto_es as a step counter. Step 1 places and fills the
' result label with the three rounded angles of the points in CLICCX and CLICCY. Step 2 reads
' input through Game.memorizza, moving vertex 2 on arrow keys, redrawing the triangle and
' refreshing the label, then judges the triangle on Enter. Step 3 calls Game.fine when the stored
' value equals "inizio". Step 1 must run before step 2, because it positions and shows the label
' that step 2 updates.
Partial Module attiva_disegno


    Public Sub att_modifica_triangolo_ok_sca_acut()
        Select Case sotto_es
            Case 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                ' The label is placed at the drawing control's top-left corner, and its font size
                ' scales with FontScale.
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim ang1, ang2, ang3
                Dim p1x = CLICCX(0), p2x = CLICCX(1), p3x = CLICCX(2)
                Dim p1y = CLICCY(0), p2y = CLICCY(1), p3y = CLICCY(2)
                ' Each of the three calcola_ang calls rotates the vertex order (0,1,2), then
                ' (1,2,0), then (2,0,1), so every vertex takes each argument position once.
                ang1 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                p1x = CLICCX(1)
                p2x = CLICCX(2)
                p3x = CLICCX(0)
                p1y = CLICCY(1)
                p2y = CLICCY(2)
                p3y = CLICCY(0)
                ang2 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                p1x = CLICCX(2)
                p2x = CLICCX(0)
                p3x = CLICCX(1)
                p1y = CLICCY(2)
                p2y = CLICCY(0)
                p3y = CLICCY(1)
                ang3 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                ' CInt rounds to the nearest whole number, with ties going to the even number, so
                ' the label shows whole degrees.
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2

            Case 2
                Dim cosa, chi
                Dim esci As Boolean = False
                ' Each memorizza call passes True in a different argument position. The results
                ' are compared below as the input source ("p"), the event kind ("keydown") and the
                ' key code.
                chi = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                cosa = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim quale = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim tasto = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                If chi = "p" Then
                    If cosa = "keydown" Then
                        Dim lx() = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim ly() = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        ' Redrawing the current triangle in the control's background colour, at
                        ' the same width of 3, erases the red outline before the vertex moves.
                        ' Without this step, old outlines would stay on screen.
                        Dim colore = MainForm.SourceControl.BackColor
                        Dim spess = 3
                        DrawPolylineWithRpv(lx, ly, colore, spess)
                        ' Only vertex 2 moves, by 2 pixels per arrow key press. A key other than
                        ' an arrow leaves the points unchanged, so the triangle is only redrawn in
                        ' place.
                        If tasto = Keys.Up Then CLICCY(2) = CLICCY(2) - 2
                        If tasto = Keys.Down Then CLICCY(2) = CLICCY(2) + 2
                        If tasto = Keys.Left Then CLICCX(2) = CLICCX(2) - 2
                        If tasto = Keys.Right Then CLICCX(2) = CLICCX(2) + 2
                        lx = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        ly = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        ' The moved triangle is drawn in red, and its angles are recomputed so the
                        ' label follows each step.
                        colore = Color.Red
                        spess = 3
                        DrawPolylineWithRpv(lx, ly, colore, spess)
                        Dim ang1, ang2, ang3
                        Dim p1x = CLICCX(0), p2x = CLICCX(1), p3x = CLICCX(2)
                        Dim p1y = CLICCY(0), p2y = CLICCY(1), p3y = CLICCY(2)
                        ang1 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        p1x = CLICCX(1)
                        p2x = CLICCX(2)
                        p3x = CLICCX(0)
                        p1y = CLICCY(1)
                        p2y = CLICCY(2)
                        p3y = CLICCY(0)
                        ang2 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        p1x = CLICCX(2)
                        p2x = CLICCX(0)
                        p3x = CLICCX(1)
                        p1y = CLICCY(2)
                        p2y = CLICCY(0)
                        p3y = CLICCY(1)
                        ang3 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                    End If
                    If chi = "p" Then
                        If cosa = "keydown" Then
                            ' Enter also passes through the redraw block above before reaching
                            ' this check, so the angles are judged on the final position.
                            If tasto = Keys.Enter Then
                                Dim ang1, ang2, ang3
                                Dim p1x = CLICCX(0), p2x = CLICCX(1), p3x = CLICCX(2)
                                Dim p1y = CLICCY(0), p2y = CLICCY(1), p3y = CLICCY(2)
                                ang1 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                                p1x = CLICCX(1)
                                p2x = CLICCX(2)
                                p3x = CLICCX(0)
                                p1y = CLICCY(1)
                                p2y = CLICCY(2)
                                p3y = CLICCY(0)
                                ang2 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                                p1x = CLICCX(2)
                                p2x = CLICCX(0)
                                p3x = CLICCX(1)
                                p1y = CLICCY(2)
                                p2y = CLICCY(0)
                                p3y = CLICCY(1)
                                ang3 = calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)

                                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                                Dim ok = False
                                Dim ok1 = False
                                Dim ok2 = False
                                Dim esatto = False
                                ' ok requires all three rounded angles to be pairwise different.
                                ' For example, 59.6, 60.4 and 60.0 all round to 60 and fail this
                                ' test.
                                If Not CInt(ang1) = CInt(ang2) And Not CInt(ang1) = CInt(ang3) And Not CInt(ang2) = CInt(ang3) Then ok = True
                                ' ok1 requires every rounded angle to be below 90. An angle of
                                ' 89.6 rounds to 90 and fails. For example, 70.2, 50.4 and 59.4
                                ' give 70, 50 and 59, which passes both tests.
                                If CInt(ang1) < 90 And CInt(ang2) < 90 And CInt(ang3) < 90 Then ok1 = True
                                If ok And ok1 Then
                                    esatto = True
                                    ' On success the game registers a correct answer and
                                    ' ScreenPreparer.p_inizio is called with 3 and True. Any other
                                    ' outcome after Enter calls Game.errore.
                                    Game.esatto()
                                    ScreenPreparer.p_inizio(3, True)
                                End If
                                If esatto = False Then Game.errore()
                            End If
                        End If

                    End If
                End If


            Case 3
                ' This reads the same argument position as chi in step 2, and compares the result
                ' with "inizio".
                Dim pulsante = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If pulsante = "inizio" Then Game.fine()

        End Select

    End Sub
End Module
