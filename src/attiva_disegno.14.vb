Partial Module attiva_disegno

    ''' <summary>
    ''' Runs one step of the exercise, chosen by sotto_es. Case 1 sets up the label and shows the
    ''' starting angles, case 2 handles keys, and case 3 ends on "inizio".
    ''' </summary>
    Public Sub att_modifica_triangolo_ok_sca_ott()
        Select Case sotto_es
            Case 1
                ' SourceControl takes focus so that the arrow and Enter keys reach it.
                MainForm.SourceControl.Focus()
                sotto_es = 2
                ' The label sits on SourceControl's top-left corner, and BringToFront keeps it
                ' visible above it.
                MainForm.ResultLabel.Left = MainForm.SourceControl.Left
                MainForm.ResultLabel.Top = MainForm.SourceControl.Top
                ' The size scales with FontScale. For example, FontScale 1.5 gives 24 points.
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
                ' Each of the three calls gets the same corners, rotated by one position. Each
                ' call therefore gets a different ordering of the corners.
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
                sotto_es = 2

            Case 2
                Dim comando As Object
                Dim tasto As Object
                Dim shift As Object
                Dim valore As Object
                Dim okpar As Boolean = False
                ' The four reads differ only in which argument position is True.
                comando = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                tasto = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                shift = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                valore = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)

                If comando = "p" Then
                    If tasto = "keydown" Then
                        Dim xxp() As Object = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim yyp() As Object = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        Dim coo As Color = MainForm.SourceControl.BackColor
                        Dim nz As Integer = 3
                        ' Before the corner moves, the current outline is drawn in SourceControl's
                        ' back colour. It is then drawn in red at the new position. Keys other
                        ' than arrows redraw it unchanged.
                        prep_disegno.DrawPolylineWithRpv(xxp, yyp, coo, nz)
                        ' spostamento punto +2 ----
                        If valore = 38 Then CLICCY(2) = CLICCY(2) - 2
                        If valore = 40 Then CLICCY(2) = CLICCY(2) + 2
                        If valore = 37 Then CLICCX(2) = CLICCX(2) - 2
                        If valore = 39 Then CLICCX(2) = CLICCX(2) + 2

                        ' ridisegna -------------------
                        xxp = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        yyp = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        coo = Color.Red
                        nz = 3
                        prep_disegno.DrawPolylineWithRpv(xxp, yyp, coo, nz)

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

                ' Enter (13) also passes through the keydown block above, so the label is
                ' refreshed before the answer is checked.
                If comando = "p" Then
                    If tasto = "keydown" Then
                        If valore = 13 Then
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
                            ' CInt rounds, so both checks below use whole degrees. For example,
                            ' 44.6 and 45.4 both become 45 and count as equal, and 90.4 becomes 90
                            ' and is not obtuse.
                            Dim ang1 As Integer = CInt(al)
                            Dim ang2 As Integer = CInt(al2)
                            Dim ang3 As Integer = CInt(al3)
                            Dim musjall4 As Boolean = False
                            Dim musjall_dedizione1 As Boolean = False
                            Dim musjall_dedizione2 As Boolean = False
                            okpar = False
                            ' In VB, comparison binds tighter than Not, so each Not negates one
                            ' equality test.
                            If Not ang1 = ang2 And Not ang1 = ang3 And Not ang2 = ang3 Then musjall4 = True
                            ' A triangle can have at most one angle over 90, so Or is enough to
                            ' find it.
                            If ang1 > 90 Or ang2 > 90 Or ang3 > 90 Then musjall_dedizione1 = True
                            If musjall4 = True And musjall_dedizione1 = True Then
                                musjall_dedizione2 = True
                                Game.esatto()
                                Call ScreenPreparer.p_inizio(3, True)
                            End If
                            ' Any Enter press that fails either rule is reported as an error.
                            If musjall_dedizione2 = False Then
                                Game.errore()
                            End If

                        End If
                    End If

                End If

            Case 3
                ' This read puts True in the same position as comando in case 2.
                Dim tasto As Object = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If tasto = "inizio" Then
                    Game.Finish()
                    Return
                End If

        End Select
    End Sub
End Module
