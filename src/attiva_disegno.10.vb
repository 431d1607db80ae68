Partial Module attiva_disegno
    ''' <summary>
    ''' Drives one exercise step per call, with sotto_es as the state: 1 sets up the label, 2
    ''' handles keys, and 3 waits for "inizio" before calling Finish.
    ''' </summary>
    Sub att_modifica_triangolo_ok_iso_acut()
        Select Case sotto_es
            Case 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                ' The point size follows FontScale, so a scale of 1.5 gives 24-point text.
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                ' Each of the three calcola_ang calls shifts the vertex order by one, so every
                ' corner gets measured exactly once.
                Dim a As Object = CLICCX(0)
                Dim b As Object = CLICCX(1)
                Dim c As Object = CLICCX(2)
                Dim xa As Object = CLICCY(0)
                Dim ya As Object = CLICCY(1)
                Dim yb As Object = CLICCY(2)
                Dim ang1 As Object = calcola_ang(a, b, c, xa, ya, yb)
                a = CLICCX(1)
                b = CLICCX(2)
                c = CLICCX(0)
                xa = CLICCY(1)
                ya = CLICCY(2)
                yb = CLICCY(0)
                Dim ang2 As Object = calcola_ang(a, b, c, xa, ya, yb)
                a = CLICCX(2)
                b = CLICCX(0)
                c = CLICCX(1)
                xa = CLICCY(2)
                ya = CLICCY(0)
                yb = CLICCY(1)
                Dim ang3 As Object = calcola_ang(a, b, c, xa, ya, yb)
                ' CInt rounds half to even, so 44.5 shows as 44 and 45.5 as 46.
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2
            Case 2
                Dim tastierino, evento, keycode As Object
                Dim lastx As Object
                Dim aggiornatasto As Boolean = False
                ' These calls differ only in which argument is True, and that position picks the
                ' value returned.
                tastierino = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                evento = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                lastx = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True _
 , Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                keycode = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing _
, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                If tastierino = "p" Then
                    If evento = "keydown" Then
                        ' Redraw the current triangle in the background colour first; otherwise
                        ' the old outline stays on screen after the corner moves.
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, MainForm.SourceControl.BackColor, 3)
                        ' Only the third corner moves, 2 pixels per press, with key codes 37 to 40
                        ' for Left, Up, Right and Down.
                        If keycode = 38 Then CLICCY(2) = CLICCY(2) - 2
                        If keycode = 40 Then CLICCY(2) = CLICCY(2) + 2
                        If keycode = 37 Then CLICCX(2) = CLICCX(2) - 2
                        If keycode = 39 Then CLICCX(2) = CLICCX(2) + 2
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                        Dim a As Object = CLICCX(0)
                        Dim b As Object = CLICCX(1)
                        Dim c As Object = CLICCX(2)
                        Dim xa As Object = CLICCY(0)
                        Dim ya As Object = CLICCY(1)
                        Dim yb As Object = CLICCY(2)
                        Dim ang1 As Object = calcola_ang(a, b, c, xa, ya, yb)
                        a = CLICCX(1)
                        b = CLICCX(2)
                        c = CLICCX(0)
                        xa = CLICCY(1)
                        ya = CLICCY(2)
                        yb = CLICCY(0)
                        Dim ang2 As Object = calcola_ang(a, b, c, xa, ya, yb)
                        a = CLICCX(2)
                        b = CLICCX(0)
                        c = CLICCX(1)
                        xa = CLICCY(2)
                        ya = CLICCY(0)
                        yb = CLICCY(1)
                        Dim ang3 As Object = calcola_ang(a, b, c, xa, ya, yb)
                        MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                    End If
                End If
                ' Enter (13) matches none of the arrow codes, so the block above redraws the
                ' triangle unchanged before this check runs.
                If tastierino = "p" Then
                    If evento = "keydown" Then
                        If keycode = 13 Then
                            Dim ang00 As Object
                            Dim ang01 As Object
                            Dim ang02 As Object
                            Dim a As Object = CLICCX(0)
                            Dim b As Object = CLICCX(1)
                            Dim c As Object = CLICCX(2)
                            Dim xa As Object = CLICCY(0)
                            Dim ya As Object = CLICCY(1)
                            Dim yb As Object = CLICCY(2)
                            ang00 = calcola_ang(a, b, c, xa, ya, yb)
                            a = CLICCX(1)
                            b = CLICCX(2)
                            c = CLICCX(0)
                            xa = CLICCY(1)
                            ya = CLICCY(2)
                            yb = CLICCY(0)
                            ang01 = calcola_ang(a, b, c, xa, ya, yb)
                            a = CLICCX(2)
                            b = CLICCX(0)
                            c = CLICCX(1)
                            xa = CLICCY(2)
                            ya = CLICCY(0)
                            yb = CLICCY(1)
                            ang02 = calcola_ang(a, b, c, xa, ya, yb)
                            MainForm.ResultLabel.Text = CInt(ang00) & " - " & CInt(ang01) & " - " & CInt(ang02)
                            Dim con0 As Boolean = False
                            Dim con1 As Boolean = False
                            Dim con2 As Boolean = False
                            aggiornatasto = False
                            ' The two angles are compared only after rounding, so 44.6 and 45.4
                            ' both count as 45 and pass.
                            If CInt(ang00) - CInt(ang02) = 0 Then con0 = True
                            ' Only the middle angle, ang01, is tested against 90 degrees.
                            If CInt(ang01) < 90 Then con1 = True
                            If con0 And con1 Then
                                con2 = True
                                esatto()
                                p_inizio(3, True)
                            End If
                            ' A wrong answer leaves sotto_es at 2, so the learner can keep moving
                            ' the corner.
                            If con2 = False Then errore()
                        End If
                    End If
                End If
            Case 3
                Dim ultimo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If ultimo = "inizio" Then Finish()
        End Select
    End Sub
End Module
