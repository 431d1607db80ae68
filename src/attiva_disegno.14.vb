' Runs a triangle exercise in which the user moves the third of three clicked points until the
' triangle is scalene and obtuse. The shared counter sotto_es picks the phase on each call. Phase
' 1 sets up ResultLabel and shows the three angles. Phase 2 reads the current event through
' Game.memorizza, erases and redraws the triangle on each key, refreshes the angles, and checks
' the answer on Enter. Phase 3 waits for an "inizio" event and ends the game. The vertices live in
' the shared arrays CLICCX and CLICCY at indexes 0 to 2, filled before this runs.
Partial Module attiva_disegno

    ''' <summary>
    ''' Called again for each event; only the branch chosen by sotto_es runs, and the caller must
    ''' have set sotto_es to 1 first.
    ''' </summary>
    Public Sub att_modifica_triangolo_ok_sca_ott()
        Select Case sotto_es
            Case 1
                MainForm.SourceControl.Focus()
                ' Setting 2 at the start means any later call goes to key handling, even if the
                ' setup below fails.
                sotto_es = 2
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                ' The size follows FontScale, so a FontScale of 1.5 gives a 24-point label.
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim al As Object
                Dim p1x, p1y, p2x, p2y, p3x, p3y
                p1x = CLICCX(0)
                p1y = CLICCY(0)
                p2x = CLICCX(1)
                p2y = CLICCY(1)
                p3x = CLICCX(2)
                p3y = CLICCY(2)
                ' The three calcola_ang calls get the same points in rotated order (0,1,2 then
                ' 1,2,0 then 2,0,1), so each vertex takes every argument slot once. The code then
                ' treats each result as the angle at one corner.
                al = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                p1x = CLICCX(1)
                p2x = CLICCX(2)
                p3x = CLICCX(0)
                p1y = CLICCY(1)
                p2y = CLICCY(2)
                p3y = CLICCY(0)
                Dim al2 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                p1x = CLICCX(2)
                p2x = CLICCX(0)
                p3x = CLICCX(1)
                p1y = CLICCY(2)
                p2y = CLICCY(0)
                p3y = CLICCY(1)
                Dim al3 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                ' CInt rounds half to even, so 30.5 shows as 30 and 31.5 as 32.
                MainForm.ResultLabel.Text = CInt(al) & " - " & CInt(al2) & " - " & CInt(al3)
                sotto_es = 2

            Case 2
                Dim chi As Object
                Dim cosa As Object
                Dim quale As Object
                Dim tasto As Object
                ' Each read passes True in a single position of memorizza's 19 arguments: the 12th
                ' here, then the 14th, 9th and 16th. Each position returns a different value.
                ' Below they are used as the event source, event kind and key code.
                chi = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                cosa = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                quale = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                tasto = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)

                If chi = "p" Then
                    If cosa = "keydown" Then
                        Dim punti_x() As Object = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim punti_y() As Object = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        ' Drawing the old outline in the control's background colour erases it
                        ' before the vertex moves.
                        Dim colore As Color = MainForm.SourceControl.BackColor
                        Dim spess As Integer = 3
                        prep_disegno.DrawPolylineWithRpv(punti_x, punti_y, colore, spess)
                        ' spostamento punto +2 ----
                        If tasto = Keys.Up Then CLICCY(2) = CLICCY(2) - 2
                        If tasto = Keys.Down Then CLICCY(2) = CLICCY(2) + 2
                        If tasto = Keys.Left Then CLICCX(2) = CLICCX(2) - 2
                        If tasto = Keys.Right Then CLICCX(2) = CLICCX(2) + 2

                        ' ridisegna -------------------
                        punti_x = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        punti_y = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        ' The moved triangle is drawn in red, and its angles are recomputed from
                        ' the updated arrays.
                        colore = Color.Red
                        spess = 3
                        prep_disegno.DrawPolylineWithRpv(punti_x, punti_y, colore, spess)

                        Dim al As Object
                        Dim p1x, p1y, p2x, p2y, p3x, p3y
                        p1x = CLICCX(0)
                        p1y = CLICCY(0)
                        p2x = CLICCX(1)
                        p2y = CLICCY(1)
                        p3x = CLICCX(2)
                        p3y = CLICCY(2)
                        al = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        p1x = CLICCX(1)
                        p2x = CLICCX(2)
                        p3x = CLICCX(0)
                        p1y = CLICCY(1)
                        p2y = CLICCY(2)
                        p3y = CLICCY(0)
                        Dim al2 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        p1x = CLICCX(2)
                        p2x = CLICCX(0)
                        p3x = CLICCX(1)
                        p1y = CLICCY(2)
                        p2y = CLICCY(0)
                        p3y = CLICCY(1)
                        Dim al3 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                        MainForm.ResultLabel.Text = CInt(al) & " -" & CInt(al2) & " - " & CInt(al3)

                    End If
                End If

                If chi = "p" Then
                    If cosa = "keydown" Then
                        ' Enter also passes through the block above. That block redraws the
                        ' triangle without moving it, so the check sees the same points.
                        If tasto = Keys.Enter Then
                            Dim al As Object
                            Dim p1x, p1y, p2x, p2y, p3x, p3y
                            p1x = CLICCX(0)
                            p1y = CLICCY(0)
                            p2x = CLICCX(1)
                            p2y = CLICCY(1)
                            p3x = CLICCX(2)
                            p3y = CLICCY(2)
                            al = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                            p1x = CLICCX(1)
                            p2x = CLICCX(2)
                            p3x = CLICCX(0)
                            p1y = CLICCY(1)
                            p2y = CLICCY(2)
                            p3y = CLICCY(0)
                            Dim al2 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                            p1x = CLICCX(2)
                            p2x = CLICCX(0)
                            p3x = CLICCX(1)
                            p1y = CLICCY(2)
                            p2y = CLICCY(0)
                            p3y = CLICCY(1)
                            Dim al3 As Object = prep_disegno.calcola_ang(p1x, p2x, p3x, p1y, p2y, p3y)
                            MainForm.ResultLabel.Text = CInt(al) & " - " & CInt(al2) & " - " & CInt(al3)
                            ' The tests compare these rounded integers. Two corners at 30.4 and
                            ' 29.6 both become 30 and count as equal.
                            Dim ang1 As Integer = CInt(al)
                            Dim ang2 As Integer = CInt(al2)
                            Dim ang3 As Integer = CInt(al3)
                            Dim scaleno As Boolean = False
                            Dim ottuso As Boolean = False
                            Dim giusto As Boolean = False
                            ' All three pairs must differ. For example, 100, 50 and 30 makes
                            ' scaleno True, but 120, 30 and 30 does not.
                            If Not ang1 = ang2 And Not ang1 = ang3 And Not ang2 = ang3 Then scaleno = True
                            ' Only an angle strictly above 90 counts as obtuse, so a right
                            ' triangle at 90 fails.
                            If ang1 > 90 Or ang2 > 90 Or ang3 > 90 Then ottuso = True
                            If scaleno = True And ottuso = True Then
                                giusto = True
                                Game.esatto()
                                ' On success, ScreenPreparer.p_inizio gets 3 and True. sotto_es is
                                ' not changed here.
                                Call ScreenPreparer.p_inizio(3, True)
                            End If
                            ' Any other combination calls Game.errore. The points stay where they
                            ' are, so the user can keep adjusting and press Enter again.
                            If giusto = False Then
                                Game.errore()
                            End If

                        End If
                    End If

                End If

            Case 3
                ' This read puts True in the same position as chi in case 2.
                Dim chi As Object = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ' Any event other than "inizio" is ignored, and phase 3 stays active.
                If chi = "inizio" Then
                    Game.Finish()
                    Return
                End If

        End Select
    End Sub
End Module
