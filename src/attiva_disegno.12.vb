' Runs a step-by-step triangle exercise whose current step is held in sotto_es. Step 1 shows the
' rounded angles of the clicked triangle in ResultLabel. Step 2 reads the latest input through
' memorizza: arrow keys move the third corner and refresh the angles, and Enter checks for an
' obtuse isosceles shape. A correct shape calls esatto and p_inizio(3, True), while any other
' calls errore. Step 3 calls Finish once memorizza reports "inizio".
Partial Module attiva_disegno

    Public Sub att_modifica_triangolo_ok_iso_ott()
        Select Case sotto_es
            Case 1
                ' Gives the drawing control keyboard focus before step 2, which reacts only to key
                ' presses.
                MainForm.SourceControl.Focus()
                sotto_es = 2
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                ' Scales the 16-point size by FontScale, so a scale of 1.5 gives 24 points.
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim ang1
                Dim ang2
                Dim ang3
                ' Each call rotates the three corners, so a different clicked point comes first
                ' and the label gets one value per corner.
                ang1 = calcola_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2))
                ang2 = calcola_ang(CLICCX(1), CLICCX(2), CLICCX(0), CLICCY(1), CLICCY(2), CLICCY(0))
                ang3 = calcola_ang(CLICCX(2), CLICCX(0), CLICCX(1), CLICCY(2), CLICCY(0), CLICCY(1))
                ' CInt uses banker's rounding, so 44.5 shows as 44 and 45.5 as 46.
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2
            Case 2
                Dim chi, quale As Object
                Dim tasto, cosa As Object
                ' Each call passes True in a different optional position, so each one reads a
                ' different stored value of the last input.
                chi = memorizza(, , , , , , , , , , , True)
                cosa = memorizza(, , , , , , , , , , , , , True)
                quale = memorizza(, , , , , , , , True)
                tasto = memorizza(, , , , , , , , , , , , , , , True)
                If chi = "p" Then
                    If cosa = "keydown" Then
                        ' prima vecchia poi dopo che ho fatto i calcoli e tutto il resto dopo che ho scritto il testo con i vecchi dati cancello
                        ' e mi metto un + 2 al punto su cui sono più aggiorno il testo quindi ridisegno il nuovo punto
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, MainForm.SourceControl.BackColor, 3)
                        ' Only the third corner moves, 2 pixels per arrow press, and screen Y
                        ' grows downward, so up subtracts.
                        If tasto = Keys.Up Then CLICCY(2) = CLICCY(2) - 2
                        If tasto = Keys.Down Then CLICCY(2) = CLICCY(2) + 2
                        If tasto = Keys.Left Then CLICCX(2) = CLICCX(2) - 2
                        If tasto = Keys.Right Then CLICCX(2) = CLICCX(2) + 2
                        ' The moved triangle is redrawn in red, 3 pixels wide.
                        DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                        Dim ang1
                        Dim ang2
                        Dim ang3

                        ' The angles are recomputed from the moved corner, so the label follows
                        ' every key press.
                        ang1 = calcola_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2))
                        ang2 = calcola_ang(CLICCX(1), CLICCX(2), CLICCX(0), CLICCY(1), CLICCY(2), CLICCY(0))
                        ang3 = calcola_ang(CLICCX(2), CLICCX(0), CLICCX(1), CLICCY(2), CLICCY(0), CLICCY(1))

                        MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                    End If
                    If chi = "p" Then
                        If cosa = "keydown" Then
                            ' Only Enter grades the shape; arrow keys keep step 2 active.
                            If tasto = Keys.Enter Then
                                'enter conferma
                                Dim ang1
                                Dim ang2
                                Dim ang3

                                ang1 = calcola_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2))
                                ang2 = calcola_ang(CLICCX(1), CLICCX(2), CLICCX(0), CLICCY(1), CLICCY(2), CLICCY(0))
                                ang3 = calcola_ang(CLICCX(2), CLICCX(0), CLICCX(1), CLICCY(2), CLICCY(0), CLICCY(1))

                                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                                Dim ang1p, ang2p As Boolean
                                Dim tipo_triangolo As Boolean
                                ang1p = False
                                ang2p = False
                                tipo_triangolo = False
                                ' The check uses rounded values, so 35.4 and 34.6 both round to 35
                                ' and count as equal.
                                If CInt(ang1) - CInt(ang3) = 0 Then ang1p = True
                                ' The second angle must round above 90. For example, 90.4 rounds
                                ' to 90 and fails.
                                If CInt(ang2) > 90 Then ang2p = True
                                If ang1p And ang2p Then
                                    tipo_triangolo = True
                                    esatto()
                                    p_inizio(3, True)
                                End If
                                ' The error is reported when either check fails.
                                If Not tipo_triangolo Then
                                    errore()
                                End If
                            End If
                        End If
                    End If
                End If
            Case 3
                Dim pulsante As Object
                ' In step 3, memorizza is read through the same slot that step 2 uses for chi.
                pulsante = memorizza(, , , , , , , , , , , True)
                If pulsante = "inizio" Then Finish()

        End Select
    End Sub
End Module
