Partial Module attiva_disegno


    Public Sub att_modifica_triangolo_ok_iso_rett()
        ' sotto_es 1 places the label and shows the first reading, 2 handles key presses, and 3
        ' waits for "inizio" before finishing.
        Select Case sotto_es
            Case Is = 1
                MainForm.SourceControl.Focus()
                sotto_es = 2
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                ' The font size follows FontScale, so 16 is the size at a scale of 1.
                MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                MainForm.ResultLabel.AutoSize = True
                MainForm.ResultLabel.Visible = True
                MainForm.ResultLabel.BringToFront()
                Dim a, b, c As Object
                a = CLICCX(0) : b = CLICCX(1) : c = CLICCX(2) : Dim a_, b_, c_ As Object
                a_ = CLICCY(0) : b_ = CLICCY(1) : c_ = CLICCY(2) : Dim ang1 As Object
                ang1 = calcola_ang(a, b, c, a_, b_, c_)
                a = CLICCX(1) : b = CLICCX(2) : c = CLICCX(0)
                a_ = CLICCY(1) : b_ = CLICCY(2) : c_ = CLICCY(0) : Dim ang2 As Object
                ang2 = calcola_ang(a, b, c, a_, b_, c_)
                a = CLICCX(2) : b = CLICCX(0) : c = CLICCX(1) : a_ = CLICCY(2) : b_ = CLICCY(0) : c_ = CLICCY(1) : Dim ang3 As Object
                ang3 = calcola_ang(a, b, c, a_, b_, c_)
                ' The label shows the three angles rounded to whole degrees.
                MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                sotto_es = 2
            Case Is = 2
                Dim ok As Object
                Dim cc As Boolean = False
                ok = memorizza(, , , , , , , , , , , True)
                Dim cc1 As Object = memorizza(, , , , , , , , , , , , , True)
                Dim s3 As Object = memorizza(, , , , , , , , True)
                Dim s4 As Object = memorizza(, , , , , , , , , , , , , , , True)
                ' Key handling runs only while ok is "p" and the last event was "keydown".
                If ok = "p" Then
                    If cc1 = "keydown" Then
                        Dim aa(2)
                        Dim bb(2)
                        aa(0) = CLICCX(0) : aa(1) = CLICCX(1) : aa(2) = CLICCX(2)
                        bb(0) = CLICCY(0) : bb(1) = CLICCY(1) : bb(2) = CLICCY(2)
                        ' Redraws the current outline in the background colour to erase it before
                        ' the corner moves; without this the old triangle stays on screen.
                        DrawPolylineWithRpv(aa, bb, MainForm.SourceControl.BackColor, 3)
                        If s4 = Keys.Up Then
                            ' Only the third corner (index 2) moves, 2 pixels per key press; Up
                            ' subtracts because screen Y grows downward.
                            CLICCY(2) = CLICCY(2) - 2
                        End If
                        If s4 = Keys.Down Then
                            CLICCY(2) = CLICCY(2) + 2
                        End If
                        If s4 = Keys.Left Then
                            CLICCX(2) = CLICCX(2) - 2
                        End If
                        If s4 = Keys.Right Then
                            CLICCX(2) = CLICCX(2) + 2
                        End If
                        aa(0) = CLICCX(0) : aa(1) = CLICCX(1) : aa(2) = CLICCX(2)
                        bb(0) = CLICCY(0) : bb(1) = CLICCY(1) : bb(2) = CLICCY(2)
                        DrawPolylineWithRpv(aa, bb, Color.Red, 3)
                        Dim a, b, c As Object
                        a = CLICCX(0) : b = CLICCX(1) : c = CLICCX(2) : Dim a_, b_, c_ As Object
                        a_ = CLICCY(0) : b_ = CLICCY(1) : c_ = CLICCY(2) : Dim ang1 As Object
                        ang1 = calcola_ang(a, b, c, a_, b_, c_)
                        ' The points are rotated so each call starts from a different corner,
                        ' giving the triangle's three angles in turn.
                        a = CLICCX(1) : b = CLICCX(2) : c = CLICCX(0)
                        a_ = CLICCY(1) : b_ = CLICCY(2) : c_ = CLICCY(0) : Dim ang2 As Object
                        ang2 = calcola_ang(a, b, c, a_, b_, c_)
                        a = CLICCX(2) : b = CLICCX(0) : c = CLICCX(1) : a_ = CLICCY(2) : b_ = CLICCY(0) : c_ = CLICCY(1) : Dim ang3 As Object
                        ang3 = calcola_ang(a, b, c, a_, b_, c_)
                        MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                    End If
                    If cc1 = "keydown" Then
                        If s4 = Keys.Enter Then
                            Dim ang1 As Object
                            Dim a = CLICCX(0) : Dim b = CLICCX(1) : Dim c = CLICCX(2) : Dim a_ = CLICCY(0) : Dim b_ = CLICCY(1) : Dim c_ = CLICCY(2) : ang1 = calcola_ang(a, b, c, a_, b_, c_)
                            Dim ang2 As Object
                            a = CLICCX(1) : b = CLICCX(2) : c = CLICCX(0) : a_ = CLICCY(1) : b_ = CLICCY(2) : c_ = CLICCY(0) : ang2 = calcola_ang(a, b, c, a_, b_, c_)
                            Dim ang3 As Object
                            a = CLICCX(2) : b = CLICCX(0) : c = CLICCX(1) : a_ = CLICCY(2) : b_ = CLICCY(0) : c_ = CLICCY(1) : ang3 = calcola_ang(a, b, c, a_, b_, c_)
                            MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                            Dim ii1 As Boolean = False
                            Dim ii2 As Boolean = False
                            Dim ii4 As Boolean = False
                            cc = False
                            ' Angles are compared after CInt rounding to whole degrees, so 44.6
                            ' and 45.4 both become 45 and count as equal.
                            If CInt(ang2) - CInt(ang3) = 0 Then ii1 = True
                            If CInt(ang1) - CInt(ang2) = 0 Then ii1 = True
                            If CInt(ang1) - CInt(ang3) = 0 Then ii1 = True
                            If CInt(ang1) = 90 Then
                                ii2 = True
                            End If
                            If CInt(ang2) = 90 Then
                                ii2 = True
                            End If
                            If CInt(ang3) = 90 Then
                                ii2 = True
                            End If
                            ' Success needs both an equal pair and a 90-degree angle; any other
                            ' Enter press reports an error and the step stays open.
                            If ii1 And ii2 Then
                                ii4 = True
                                esatto()
                                p_inizio(3, True)
                            End If
                            If ii4 = False Then
                                errore()
                            End If
                        End If
                    End If
                End If
            Case Is = 3
                Dim ll As Object
                ll = memorizza(, , , , , , , , , , , True)
                If ll = "inizio" Then
                    Finish()
                End If
        End Select
    End Sub
End Module
