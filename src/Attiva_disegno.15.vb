' Runs a triangle-adjustment drill as a step machine held in sotto_es, using the three vertices
' stored in the shared CLICCX/CLICCY arrays. Step 1 places the result label over the drawing
' control and shows the triangle's three angles. Step 2 reads the latest recorded event through
' memorizza. On any key press it erases the old outline, moves the third vertex with the arrow
' keys, redraws the outline in red and refreshes the angles. On Enter it accepts the triangle only
' if all three rounded angles differ and one of them is 90. Step 3 waits until chi reads "inizio"
' and then calls Finish.
Partial Module attiva_disegno
    ''' <summary>
    ''' Runs one step of the drill, chosen by sotto_es: 1 sets up the label and shows the starting
    ''' angles, 2 handles key presses, and 3 calls Finish once chi is "inizio".
    ''' </summary>
    Sub att_modifica_triangolo_ok_sca_rett()
        ' Each call runs only the branch for the current value of sotto_es, so callers must invoke
        ' this repeatedly as events arrive for the drill to advance.
        Select Case sotto_es
            Case 1

                ' SourceControl gets keyboard focus here so that arrow and Enter presses are
                ' directed to it during step 2.
                My.Forms.MainForm.SourceControl.Focus()
                sotto_es = 2
                ' The label is pinned to the top-left corner of SourceControl, so it overlays the
                ' drawing rather than sitting beside it.
                My.Forms.MainForm.ResultLabel.Left = My.Forms.MainForm.SourceControl.Left
                My.Forms.MainForm.ResultLabel.Top = My.Forms.MainForm.SourceControl.Top
                My.Forms.MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                My.Forms.MainForm.ResultLabel.AutoSize = True
                My.Forms.MainForm.ResultLabel.Visible = True
                My.Forms.MainForm.ResultLabel.BringToFront()

                ' These variables are declared without a type, so they are Object and the
                ' arithmetic in calcola_ang is late-bound.
                Dim p1x, p2x, p3x, p1y, p2y, p3y, ang1, ang2, ang3
                p1x = CLICCX(0) ' nella matrice clicc le x sono in riga
                p2x = CLICCX(1)
                p3x = CLICCX(2)
                p1y = CLICCY(0)
                p2y = CLICCY(1)
                p3y = CLICCY(2)


                ' The three calls pass the corners rotated as (0,1,2), (1,2,0) and (2,0,1), so
                ' each corner takes each argument position in turn and one angle is produced per
                ' corner.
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


                ' CInt rounds to the nearest integer, with halves going to the even value. For
                ' example, 89.5 and 90.5 both display as 90.
                My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                '******************************************
                sotto_es = 2


            Case 2


                Dim fine As Boolean = False
                ' (memo)
                '***************************************
                Dim chi = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ' Each memorizza call passes True in exactly one argument position to fetch one
                ' stored field: position 12 gives chi, 14 gives cosa and 16 gives tasto.
                Dim cosa = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim quale = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                '***************************************
                ' (fine (memo))

                If chi = "p" Then


                    ' Any key press enters this block, not just the arrows. Enter also erases and
                    ' redraws the outline here before the check below runs.
                    If cosa = "keydown" Then

                        ' canc



                        Dim ax = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim ay = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        ' Drawing over the current outline in the control's own background color,
                        ' at the same thickness of 3, wipes the previous red outline before the
                        ' corner moves.
                        Dim colore_ = My.Forms.MainForm.SourceControl.BackColor
                        Dim sp As Integer = 3

                        DrawPolylineWithRpv(ax, ay, colore_, sp)


                        ' Only the third corner (index 2) moves, 2 pixels per arrow press. Up lowers
                        ' Y because screen Y grows downward.
                        If tasto = Keys.Up Then
                            ' For example, with CLICCY(2) = 100, one Up press sets it to 98.
                            CLICCY(2) = CLICCY(2) - 2
                        End If
                        If tasto = Keys.Down Then
                            CLICCY(2) = CLICCY(2) + 2
                        End If
                        If tasto = Keys.Left Then
                            CLICCX(2) = CLICCX(2) - 2
                        End If
                        If tasto = Keys.Right Then
                            CLICCX(2) = CLICCX(2) + 2
                        End If


                        ' The arrays are rebuilt because ax and ay still hold the coordinates from
                        ' before the move.
                        ax = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        ay = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        colore_ = Color.Red
                        sp = 3
                        DrawPolylineWithRpv(ax, ay, colore_, sp)


                        Dim p1x, p2x, p3x, p1y, p2y, p3y, ang1, ang2, ang3
                        p1x = CLICCX(0) ' nella matrice clicc le x sono in riga
                        p2x = CLICCX(1)
                        p3x = CLICCX(2)
                        p1y = CLICCY(0)
                        p2y = CLICCY(1)
                        p3y = CLICCY(2)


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


                        My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                        '******************************************


                    End If



                    ' This block runs after the redraw above, so on Enter the angles are taken
                    ' from the outline just drawn. Enter is not an arrow key, so the corner has
                    ' not moved.
                    If chi = "p" Then
                        If cosa = "keydown" Then
                            If tasto = Keys.Enter Then


                                Dim ang1, ang2, ang3
                                Dim p1x, p2x, p3x, p1y, p2y, p3y

                                p1x = CLICCX(0) ' nella matrice clicc le x sono in riga
                                p2x = CLICCX(1)
                                p3x = CLICCX(2)
                                p1y = CLICCY(0)
                                p2y = CLICCY(1)
                                p3y = CLICCY(2)


                                ' The same rotation of corners as in step 1 gives one angle per
                                ' corner.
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


                                My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                                '******************************************


                                '************************************************************
                                Dim ok1, ok2, ok3
                                ok1 = False
                                ok2 = False
                                ok3 = False


                                fine = False

                                ' ok1 needs every pair of rounded angles to differ. A triangle at
                                ' 90, 60 and 30 passes, but one at 90, 45 and 45 fails here.
                                If CInt(ang1) <> CInt(ang2) And CInt(ang1) <> CInt(ang3) And CInt(ang2) <> CInt(ang3) Then ok1 = True
                                ' ok2 needs at least one rounded angle to equal exactly 90, so an
                                ' angle of 89.4 rounds to 89 and does not count.
                                If CInt(ang1) = 90 Or CInt(ang2) = 90 Or CInt(ang3) = 90 Then ok2 = True

                                ' esatto is called only when both checks pass, and it runs before
                                ' p_inizio.
                                If ok1 = True And ok2 = True Then ok3 = True : esatto()

                                If ok3 = True Then
                                    ' Only a passing triangle reaches p_inizio, which is called
                                    ' with 3 and True.
                                    p_inizio(3, True)
                                End If

                                If ok3 = False Then
                                    ' On failure this branch leaves sotto_es unchanged at 2, so
                                    ' later presses keep moving the corner until Enter is pressed
                                    ' with a valid triangle.
                                    errore()
                                End If

                            End If
                        End If

                    End If

                End If
            ' Step 3 ignores key events and reads only chi from memorizza.
            Case 3

                ' (memo)

                Dim chi = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ' Finish is called only when chi equals "inizio". Any other value leaves the drill
                ' in step 3 for the next call.
                If chi = "inizio" Then Finish()

        End Select

    End Sub

    Sub att_linea_spezz_val_punti_clicc_vecchia(x, y, dx, spess, spess_c, color, autoredr, scroll)
    End Sub

End Module
