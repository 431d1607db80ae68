Partial Module attiva_disegno


    ''' <summary>
    ''' Runs one step of the exercise per call, chosen by sotto_es: 1 sets up the label and shows
    ''' the starting angles, 2 handles one key event, and 3 ends the exercise once the stored value
    ''' is "inizio".
    ''' </summary>
    Public Sub att_modifica_triangolo_ok_sca_acut()
        Select Case sotto_es
            Case 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim c, c1, c2
                Dim al = CLICCX(0), b = CLICCX(1), c_c = CLICCX(2)
                Dim aL2 = CLICCY(0), b2 = CLICCY(1), c_c2 = CLICCY(2)
                ' The same three points go to calcola_ang three times, in the orders 0-1-2, 1-2-0
                ' and 2-0-1, so each point takes each position once.
                c = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                al = CLICCX(1)
                b = CLICCX(2)
                c_c = CLICCX(0)
                aL2 = CLICCY(1)
                b2 = CLICCY(2)
                c_c2 = CLICCY(0)
                c1 = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                al = CLICCX(2)
                b = CLICCX(0)
                c_c = CLICCX(1)
                aL2 = CLICCY(2)
                b2 = CLICCY(0)
                c_c2 = CLICCY(1)
                c2 = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                MainForm.ResultLabel.Text = CInt(c) & " - " & CInt(c1) & " - " & CInt(c2)
                sotto_es = 2

            Case 2
                Dim CX, CY
                Dim esci As Boolean = False
                CY = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                CX = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim ky = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim ksh = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                If CY = "p" Then
                    If CX = "keydown" Then
                        Dim lx() = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim ly() = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        Dim Clrs = MainForm.SourceControl.BackColor
                        Dim tks = 3
                        ' Redrawing the current outline in the control's background colour erases
                        ' it. This must happen before the corner moves, or the old lines stay on
                        ' screen.
                        DrawPolylineWithRpv(lx, ly, Clrs, tks)
                        ' Only corner 2 moves, by 2 pixels per key press. Corners 0 and 1 stay
                        ' fixed.
                        If ksh = Keys.Up Then CLICCY(2) = CLICCY(2) - 2
                        If ksh = Keys.Down Then CLICCY(2) = CLICCY(2) + 2
                        If ksh = Keys.Left Then CLICCX(2) = CLICCX(2) - 2
                        If ksh = Keys.Right Then CLICCX(2) = CLICCX(2) + 2
                        lx = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        ly = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        Clrs = Color.Red
                        tks = 3
                        DrawPolylineWithRpv(lx, ly, Clrs, tks)
                        Dim c, c1, c2
                        Dim al = CLICCX(0), b = CLICCX(1), c_c = CLICCX(2)
                        Dim aL2 = CLICCY(0), b2 = CLICCY(1), c_c2 = CLICCY(2)
                        c = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                        al = CLICCX(1)
                        b = CLICCX(2)
                        c_c = CLICCX(0)
                        aL2 = CLICCY(1)
                        b2 = CLICCY(2)
                        c_c2 = CLICCY(0)
                        c1 = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                        al = CLICCX(2)
                        b = CLICCX(0)
                        c_c = CLICCX(1)
                        aL2 = CLICCY(2)
                        b2 = CLICCY(0)
                        c_c2 = CLICCY(1)
                        c2 = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                        MainForm.ResultLabel.Text = CInt(c) & " -" & CInt(c1) & " - " & CInt(c2)
                    End If
                    If CY = "p" Then
                        If CX = "keydown" Then
                            ' Any other key only redraws the triangle and updates the angles. The
                            ' answer is checked only on Enter.
                            If ksh = Keys.Enter Then
                                Dim c, c1, c2
                                Dim al = CLICCX(0), b = CLICCX(1), c_c = CLICCX(2)
                                Dim aL2 = CLICCY(0), b2 = CLICCY(1), c_c2 = CLICCY(2)
                                c = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                                al = CLICCX(1)
                                b = CLICCX(2)
                                c_c = CLICCX(0)
                                aL2 = CLICCY(1)
                                b2 = CLICCY(2)
                                c_c2 = CLICCY(0)
                                c1 = calcola_ang(al, b, c_c, aL2, b2, c_c2)
                                al = CLICCX(2)
                                b = CLICCX(0)
                                c_c = CLICCX(1)
                                aL2 = CLICCY(2)
                                b2 = CLICCY(0)
                                c_c2 = CLICCY(1)
                                c2 = calcola_ang(al, b, c_c, aL2, b2, c_c2)

                                MainForm.ResultLabel.Text = CInt(c) & " - " & CInt(c1) & " - " & CInt(c2)
                                Dim ok = False
                                Dim ok1 = False
                                Dim ok2 = False
                                Dim esatto = False
                                ' The comparison uses the rounded values shown in the label. For
                                ' example, 59.6 and 60.4 both become 60 and count as equal.
                                If Not CInt(c) = CInt(c1) And Not CInt(c) = CInt(c2) And Not CInt(c1) = CInt(c2) Then ok = True
                                ' Rounding happens before the test, so 89.6 becomes 90 and fails.
                                If CInt(c) < 90 And CInt(c1) < 90 And CInt(c2) < 90 Then ok1 = True
                                If ok And ok1 Then
                                    esatto = True
                                    Game.esatto()
                                    ScreenPreparer.p_inizio(3, True)
                                End If
                                ' Every Enter with a wrong triangle reports an error. The pupil
                                ' stays in step 2 and can keep moving the corner.
                                If esatto = False Then Game.errore()
                            End If
                        End If

                    End If
                End If


            Case 3
                Dim kl = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If kl = "inizio" Then Game.fine()

        End Select

    End Sub
End Module
