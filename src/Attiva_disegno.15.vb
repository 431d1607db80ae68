Partial Module attiva_disegno
    ''' <summary>
    ''' Runs one step of the drill, chosen by sotto_es: 1 sets up the label and shows the starting
    ''' angles, 2 handles key presses, and 3 calls Finish once x is "inizio".
    ''' </summary>
    Sub att_modifica_triangolo_ok_sca_rett()
        Select Case sotto_es
            Case 1

                ' Gives SourceControl the keyboard focus, so that Windows Forms delivers the arrow
                ' and Enter presses to it.
                My.Forms.MainForm.SourceControl.Focus()
                sotto_es = 2
                My.Forms.MainForm.ResultLabel.Left = My.Forms.MainForm.SourceControl.Left
                My.Forms.MainForm.ResultLabel.Top = My.Forms.MainForm.SourceControl.Top
                ' The base size of 16 points is scaled, so a FontScale of 1.5 gives a 24-point
                ' label.
                My.Forms.MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                My.Forms.MainForm.ResultLabel.AutoSize = True
                My.Forms.MainForm.ResultLabel.Visible = True
                My.Forms.MainForm.ResultLabel.BringToFront()

                Dim agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_, ang1, ang2, ang3
                agxp1_ = CLICCX(0) ' nella matrice clicc le x sono in riga
                agxp2_ = CLICCX(1)
                agxp3_ = CLICCX(2)
                agyp1_ = CLICCY(0)
                agyp2_ = CLICCY(1)
                agyp3_ = CLICCY(2)


                ' The three calls pass the same corners rotated by one place, so each corner comes
                ' first exactly once.
                ang1 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)


                agxp1_ = CLICCX(1)
                agxp2_ = CLICCX(2)
                agxp3_ = CLICCX(0)
                agyp1_ = CLICCY(1)
                agyp2_ = CLICCY(2)
                agyp3_ = CLICCY(0)

                ang2 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)

                agxp1_ = CLICCX(2)
                agxp2_ = CLICCX(0)
                agxp3_ = CLICCX(1)
                agyp1_ = CLICCY(2)
                agyp2_ = CLICCY(0)
                agyp3_ = CLICCY(1)

                ang3 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)


                ' CInt rounds each angle for display, so 59.6 shows as 60.
                My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                '******************************************
                sotto_es = 2


            Case 2


                Dim fine As Boolean = False
                ' (memo)
                '***************************************
                Dim x = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim key = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim keycode = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim keyshift = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                '***************************************
                ' (fine (memo))

                If x = "p" Then


                    If key = "keydown" Then

                        ' canc



                        Dim ax = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        Dim ay = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        Dim colore_ = My.Forms.MainForm.SourceControl.BackColor
                        Dim sp As Integer = 3

                        ' The old triangle is drawn over in the background colour to erase it
                        ' before the corner moves.
                        DrawPolylineWithRpv(ax, ay, colore_, sp)


                        ' Only the third corner (index 2) moves, 2 pixels per press. The key codes
                        ' are the arrows: 37 left, 38 up, 39 right, 40 down. Up lowers Y because
                        ' screen Y grows downward.
                        If keyshift = 38 Then
                            CLICCY(2) = CLICCY(2) - 2
                        End If
                        If keyshift = 40 Then
                            CLICCY(2) = CLICCY(2) + 2
                        End If
                        If keyshift = 37 Then
                            CLICCX(2) = CLICCX(2) - 2
                        End If
                        If keyshift = 39 Then
                            CLICCX(2) = CLICCX(2) + 2
                        End If


                        ax = {CLICCX(0), CLICCX(1), CLICCX(2)}
                        ay = {CLICCY(0), CLICCY(1), CLICCY(2)}
                        colore_ = Color.Red
                        ' The width matches the erasing pass, so the next erase covers these red
                        ' lines fully.
                        sp = 3
                        DrawPolylineWithRpv(ax, ay, colore_, sp)


                        Dim agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_, ang1, ang2, ang3
                        agxp1_ = CLICCX(0) ' nella matrice clicc le x sono in riga
                        agxp2_ = CLICCX(1)
                        agxp3_ = CLICCX(2)
                        agyp1_ = CLICCY(0)
                        agyp2_ = CLICCY(1)
                        agyp3_ = CLICCY(2)


                        ang1 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)


                        agxp1_ = CLICCX(1)
                        agxp2_ = CLICCX(2)
                        agxp3_ = CLICCX(0)
                        agyp1_ = CLICCY(1)
                        agyp2_ = CLICCY(2)
                        agyp3_ = CLICCY(0)

                        ang2 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)

                        agxp1_ = CLICCX(2)
                        agxp2_ = CLICCX(0)
                        agxp3_ = CLICCX(1)
                        agyp1_ = CLICCY(2)
                        agyp2_ = CLICCY(0)
                        agyp3_ = CLICCY(1)

                        ang3 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)


                        My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " -" & CInt(ang2) & " - " & CInt(ang3)
                        '******************************************


                    End If



                    ' Enter is also a keydown, so the block above has already erased and redrawn
                    ' the unmoved triangle before this check runs.
                    If x = "p" Then
                        If key = "keydown" Then
                            If keyshift = 13 Then


                                Dim ang1, ang2, ang3
                                Dim agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_

                                agxp1_ = CLICCX(0) ' nella matrice clicc le x sono in riga
                                agxp2_ = CLICCX(1)
                                agxp3_ = CLICCX(2)
                                agyp1_ = CLICCY(0)
                                agyp2_ = CLICCY(1)
                                agyp3_ = CLICCY(2)


                                ang1 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)

                                agxp1_ = CLICCX(1)
                                agxp2_ = CLICCX(2)
                                agxp3_ = CLICCX(0)
                                agyp1_ = CLICCY(1)
                                agyp2_ = CLICCY(2)
                                agyp3_ = CLICCY(0)

                                ang2 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)

                                agxp1_ = CLICCX(2)
                                agxp2_ = CLICCX(0)
                                agxp3_ = CLICCX(1)
                                agyp1_ = CLICCY(2)
                                agyp2_ = CLICCY(0)
                                agyp3_ = CLICCY(1)

                                ang3 = calcola_ang(agxp1_, agxp2_, agxp3_, agyp1_, agyp2_, agyp3_)


                                My.Forms.MainForm.ResultLabel.Text = CInt(ang1) & " - " & CInt(ang2) & " - " & CInt(ang3)
                                '******************************************


                                '************************************************************
                                Dim ok1, ok2, ok3
                                ok1 = False
                                ok2 = False
                                ok3 = False


                                fine = False

                                ' The angles are compared after rounding, so 44.6 and 45.4 both
                                ' count as 45 and fail the scalene test.
                                If CInt(ang1) <> CInt(ang2) And CInt(ang1) <> CInt(ang3) And CInt(ang2) <> CInt(ang3) Then ok1 = True
                                ' CInt rounds halves to even, so any angle from 89.5 to 90.5
                                ' inclusive counts as a right angle.
                                If CInt(ang1) = 90 Or CInt(ang2) = 90 Or CInt(ang3) = 90 Then ok2 = True

                                ' Both statements after Then belong to the single-line If, so
                                ' esatto runs only when ok3 is set.
                                If ok1 = True And ok2 = True Then ok3 = True : esatto()

                                If ok3 = True Then
                                    p_inizio(3, True)
                                End If

                                If ok3 = False Then
                                    errore()
                                End If

                            End If
                        End If

                    End If

                End If
            Case 3

                ' (memo)

                Dim x = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If x = "inizio" Then Finish()

        End Select

    End Sub

    Sub att_linea_spezz_val_punti_clicc_vecchia(x, y, dx, spess, spess_c, color, autoredr, scroll)
    End Sub

End Module
