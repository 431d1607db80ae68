' Runs an interactive exercise where the user nudges one vertex of a drawn triangle with the arrow
' keys until it is a right isosceles triangle. The shared counter sotto_es selects the step: step
' 1 sets up the result label and shows the starting angles, step 2 handles key presses, and step 3
' waits for the "inizio" control before calling Finish. The three vertices live in the shared
' arrays CLICCX and CLICCY at indexes 0 to 2. The latest control, event and key come from
' memorizza.
Partial Module attiva_disegno


    ''' <summary>
    ''' Each call does only the work of the step currently held in sotto_es, so the step advances
    ''' across calls rather than inside one call.
    ''' </summary>
    Public Sub att_modifica_triangolo_ok_iso_rett()
        Select Case sotto_es
            Case Is = 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                ' The label sits at the source control's top-left corner and is brought to the
                ' front so it stays visible over it. Its size is multiplied by FontScale.
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim x1, x2, x3 As Object
                ' Each of the three calcola_ang calls rotates the point order (0-1-2, 1-2-0,
                ' 2-0-1) so that a different vertex comes first. The label shows all three results
                ' rounded with CInt.
                x1 = CLICCX(0) : x2 = CLICCX(1) : x3 = CLICCX(2) : Dim y1, y2, y3 As Object
                y1 = CLICCY(0) : y2 = CLICCY(1) : y3 = CLICCY(2) : Dim ang1 As Object
                ang1 = calcola_ang(x1, x2, x3, y1, y2, y3)
                x1 = CLICCX(1) : x2 = CLICCX(2) : x3 = CLICCX(0)
                y1 = CLICCY(1) : y2 = CLICCY(2) : y3 = CLICCY(0) : Dim ang2 As Object
                ang2 = calcola_ang(x1, x2, x3, y1, y2, y3)
                x1 = CLICCX(2) : x2 = CLICCX(0) : x3 = CLICCX(1) : y1 = CLICCY(2) : y2 = CLICCY(0) : y3 = CLICCY(1) : Dim ang3 As Object
                ang3 = calcola_ang(x1, x2, x3, y1, y2, y3)
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2
            Case Is = 2
                Dim controllo As Object
                Dim cc As Boolean = False
                ' Each memorizza call passes a single True flag, each at a different argument
                ' position. The position decides which stored value comes back: control, event,
                ' button or key.
                controllo = memorizza(, , , , , , , , , , , True)
                Dim evento As Object = memorizza(, , , , , , , , , , , , , True)
                Dim bottone As Object = memorizza(, , , , , , , , True)
                Dim tasto As Object = memorizza(, , , , , , , , , , , , , , , True)
                ' Key handling runs only while controllo is "p" and the last event was "keydown".
                If controllo = "p" Then
                    If evento = "keydown" Then
                        Dim punti_x(2)
                        Dim punti_y(2)
                        punti_x(0) = CLICCX(0) : punti_x(1) = CLICCX(1) : punti_x(2) = CLICCX(2)
                        punti_y(0) = CLICCY(0) : punti_y(1) = CLICCY(1) : punti_y(2) = CLICCY(2)
                        ' Redrawing the current outline in the background colour at the same width
                        ' erases it before the vertex moves; without this the old triangle would
                        ' stay on screen.
                        DrawPolylineWithRpv(punti_x, punti_y, MainForm.SourceControl.BackColor, 3)
                        ' Only vertex 2 moves, by 2 pixels per arrow press. Screen Y grows
                        ' downward, so Up subtracts.
                        If tasto = Keys.Up Then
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
                        punti_x(0) = CLICCX(0) : punti_x(1) = CLICCX(1) : punti_x(2) = CLICCX(2)
                        punti_y(0) = CLICCY(0) : punti_y(1) = CLICCY(1) : punti_y(2) = CLICCY(2)
                        ' The moved triangle is drawn in red and its angles are recomputed, so the
                        ' label follows every step.
                        DrawPolylineWithRpv(punti_x, punti_y, Color.Red, 3)
                        Dim x1, x2, x3 As Object
                        x1 = CLICCX(0) : x2 = CLICCX(1) : x3 = CLICCX(2) : Dim y1, y2, y3 As Object
                        y1 = CLICCY(0) : y2 = CLICCY(1) : y3 = CLICCY(2) : Dim ang1 As Object
                        ang1 = calcola_ang(x1, x2, x3, y1, y2, y3)
                        x1 = CLICCX(1) : x2 = CLICCX(2) : x3 = CLICCX(0)
                        y1 = CLICCY(1) : y2 = CLICCY(2) : y3 = CLICCY(0) : Dim ang2 As Object
                        ang2 = calcola_ang(x1, x2, x3, y1, y2, y3)
                        x1 = CLICCX(2) : x2 = CLICCX(0) : x3 = CLICCX(1) : y1 = CLICCY(2) : y2 = CLICCY(0) : y3 = CLICCY(1) : Dim ang3 As Object
                        ang3 = calcola_ang(x1, x2, x3, y1, y2, y3)
                        MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                    End If
                    ' Enter also goes through the block above without matching an arrow key, so
                    ' the triangle is redrawn unchanged before this check.
                    If evento = "keydown" Then
                        If tasto = Keys.Enter Then
                            Dim ang1 As Object
                            Dim x1 = CLICCX(0) : Dim x2 = CLICCX(1) : Dim x3 = CLICCX(2) : Dim y1 = CLICCY(0) : Dim y2 = CLICCY(1) : Dim y3 = CLICCY(2) : ang1 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            Dim ang2 As Object
                            x1 = CLICCX(1) : x2 = CLICCX(2) : x3 = CLICCX(0) : y1 = CLICCY(1) : y2 = CLICCY(2) : y3 = CLICCY(0) : ang2 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            Dim ang3 As Object
                            x1 = CLICCX(2) : x2 = CLICCX(0) : x3 = CLICCX(1) : y1 = CLICCY(2) : y2 = CLICCY(0) : y3 = CLICCY(1) : ang3 = calcola_ang(x1, x2, x3, y1, y2, y3)
                            MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                            Dim isoscele As Boolean = False
                            Dim retto As Boolean = False
                            Dim giusto As Boolean = False
                            cc = False
                            ' The isosceles test compares rounded angles pairwise, so any two
                            ' equal values pass. For example, 45.4, 44.6 and 90 round to 45, 45
                            ' and 90.
                            If CInt(ang2) - CInt(ang3) = 0 Then isoscele = True
                            If CInt(ang1) - CInt(ang2) = 0 Then isoscele = True
                            If CInt(ang1) - CInt(ang3) = 0 Then isoscele = True
                            ' The right-angle test needs exactly 90 after rounding. CInt rounds
                            ' halves to even, so 89.5 and 90.5 both give 90, while 88.5 gives 88.
                            If CInt(ang1) = 90 Then
                                retto = True
                            End If
                            If CInt(ang2) = 90 Then
                                retto = True
                            End If
                            If CInt(ang3) = 90 Then
                                retto = True
                            End If
                            ' Both tests must hold. On success esatto runs, then p_inizio(3,
                            ' True). Otherwise errore runs and sotto_es stays 2, so the user can
                            ' keep adjusting.
                            If isoscele And retto Then
                                giusto = True
                                esatto()
                                p_inizio(3, True)
                            End If
                            If giusto = False Then
                                errore()
                            End If
                        End If
                    End If
                End If
            Case Is = 3
                Dim controllo As Object
                ' Step 3 acts only when the stored control is "inizio", and it then ends the
                ' exercise through Finish.
                controllo = memorizza(, , , , , , , , , , , True)
                If controllo = "inizio" Then
                    Finish()
                End If
        End Select
    End Sub
End Module
