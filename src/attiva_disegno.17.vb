' Runs an interactive exercise in which the user clicks the vertices of a polyline on a canvas,
' and the clicks are checked against expected coordinates. The single Sub is a state machine keyed
' on sotto_es: state 1 saves the call's arguments into the module fields and sets up the OK
' button, state 2 handles clicks, Space-key undo and the OK press, and state 4 waits for inizio to
' finish. State 1 must run first, because later calls read the fields it fills. After every
' state-2 pass the clicked points are copied into CLICCX, CLICCY and N_PUNTI.
Partial Module attiva_disegno
    Private SavedX As Object
    Private SavedY As Object
    Private StepDx As Object
    Private Thickness3 As Object
    Private LineColor2 As Object
    Private ScrollValue2 As Object
    Private Canvas2 As Object
    Private ThicknessScaled As Object
    Private PointCount4 As Object

    Sub att_linea_spezz_val_punti_clicc_ok(x, y, dx, spess, spess_c, colore, autoredr, scroll)
        ' Static, so the clicked points survive between calls; the capacity is 50 points, indexes
        ' 0 to 49.
        Static PointXs2(49)
        Static PointYs2(49)
        Dim chi, cosa, x_c, quale, bottone, carattere, tasto, grafico, y_c
        Select Case sotto_es
            Case 1
                SavedX = x ' variabile clonata per non modificare variabili x y del sub
                SavedY = y
                Thickness3 = spess
                ThicknessScaled = spess_c
                LineColor2 = colore
                ScrollValue2 = scroll
                StepDx = dx
                ' Every later drawing call uses this control, captured once here.
                Canvas2 = MainForm.SourceControl
                PointCount4 = 0
                ' Clears points left over from an earlier run, since the static arrays keep their
                ' values.
                For LoopIndex = 0 To UBound(PointXs2)
                    PointXs2(LoopIndex) = Nothing
                Next
                For LoopIndex = 0 To UBound(PointYs2)
                    PointYs2(LoopIndex) = Nothing
                Next

                Canvas2.ForeColor = colore

                MainForm.inizio.Text = ""

                MainForm.inizio.Enabled = False
                MainForm.ok.Top = 120 * FontScale
                MainForm.ok.Left = 10 * Scale
                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True
                MainForm.ok.Width = 100
                MainForm.ok.Left = 100
                MainForm.ok.Text = "OK"
                MainForm.ok.Focus()
                ' Later calls go to the click-handling branch until the answer is accepted.
                sotto_es = 2
            Case 2 ' Stio cliccando nei punti della linea spezzata
                ' Each memorizza call, with a different argument flagged True, gives one detail of
                ' the latest event; the uses below treat them as source, event kind, mouse button,
                ' key and click coordinates.
                chi = memorizza(, , , , , , , , , , , True)
                cosa = memorizza(, , , , , , , , , , , , , True)
                quale = memorizza(, , , , , , , , True)
                bottone = memorizza(, , , , , , , True)
                carattere = memorizza(, , , , , , , , , , , , , , , , , True)
                tasto = memorizza(, , , , , , , , , , , , , , , True)
                x_c = memorizza(, , , , , , , , , True)
                y_c = memorizza(, , , , , , , , , , True)
                Canvas2.focus()

                If chi = "p" Then
                    If cosa = "mousedown" Then
                        ' Only the left button on the canvas adds a point, and clicks beyond the
                        ' 50th are ignored.
                        If bottone = 1 AndAlso PointCount4 <= UBound(PointXs2) Then
                            PointXs2(PointCount4) = x_c

                            PointYs2(PointCount4) = y_c
                            grafico = Canvas2.CreateGraphics
                            Dim pennello As New SolidBrush(Color.Black)
                            ' The dot's box starts at the click, so with Thickness3 = 3 it covers
                            ' x_c to x_c+6, down and to the right of the point.
                            grafico.FillEllipse(pennello, x_c, y_c, Thickness3 * 2, Thickness3 * 2)


                            ' A segment joins the previous point to this one, so the first click
                            ' draws only a dot.
                            If PointCount4 > 0 Then
                                Dim colore_penna As New Color

                                colore_penna = LineColor2
                                Dim penna As New Pen(colore_penna, Thickness3)
                                grafico.DrawLine(penna, PointXs2(PointCount4 - 1), PointYs2(PointCount4 - 1), PointXs2(PointCount4), PointYs2(PointCount4))
                                penna.Dispose()
                            End If
                            pennello.Dispose()
                            grafico.Dispose()
                            PointCount4 = PointCount4 + 1

                        End If
                    End If
                End If
                If chi = "p" Then
                    If cosa = "keydown" Then


                        ' Space undoes the last point by repainting it in the canvas background
                        ' colour.
                        If tasto = Keys.Space Then
                            If PointCount4 = 1 Then
                                Dim gr = Canvas2.CreateGraphics
                                Dim pennello As New SolidBrush(Canvas2.BackColor)

                                gr.FillEllipse(pennello, PointXs2(PointCount4 - 1), PointYs2(PointCount4 - 1), Thickness3 * 2, Thickness3 * 2)
                                pennello.Dispose()
                                gr.Dispose()
                            End If
                            ' This step comes before the "> 1" test, so a count of 1 drops to 0
                            ' and the segment branch is skipped; a count of 0 does nothing.
                            If PointCount4 = 1 Then PointCount4 = PointCount4 - 1
                            If PointCount4 > 1 Then
                                ' After the decrement, PointCount4 indexes the removed point and
                                ' PointCount4 - 1 its predecessor, whose segment is erased.
                                PointCount4 = PointCount4 - 1
                                Dim gr = Canvas2.CreateGraphics
                                Dim colore_penna As New Color
                                colore_penna = Canvas2.BackColor

                                Dim penna As New Pen(colore_penna, Thickness3)
                                gr.DrawLine(penna, PointXs2(PointCount4 - 1), PointYs2(PointCount4 - 1), PointXs2(PointCount4), PointYs2(PointCount4))
                                Dim pennello As New SolidBrush(Canvas2.BackColor)

                                gr.FillEllipse(pennello, PointXs2(PointCount4), PointYs2(PointCount4), Thickness3 * 2, Thickness3 * 2)
                                pennello.Dispose()
                                penna.Dispose()
                                gr.Dispose()


                                ' Empties the removed slot so a later click starts from a cleared
                                ' entry.
                                PointXs2(PointCount4) = Nothing
                                PointYs2(PointCount4) = Nothing

                            End If

                        End If
                    End If

                End If

                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True

                ' Runs on every pass, so the shared arrays always mirror the points currently on
                ' screen.
                For LoopIndex = 0 To PointCount4 - 1 ' memorizzo le coordinate dei punti cliccati
                    CLICCX(LoopIndex) = PointXs2(LoopIndex)
                Next
                For LoopIndex = 0 To PointCount4 - 1
                    CLICCY(LoopIndex) = PointYs2(LoopIndex)
                Next
                N_PUNTI = PointCount4
                chi = memorizza(, , , , , , , , , , , True)
                If chi = "ok" Then
                    Dim conta_x, conta_y, conta_x2, conta_y2, conta_tot

                    ' The answer needs exactly as many points as expected coordinates.
                    If PointCount4 = UBound(SavedX) + 1 Then
                        conta_x2 = True
                    End If
                    For LoopIndex = 0 To UBound(SavedX)
                        ' Each point must lie strictly within StepDx screen units of the scaled
                        ' target; with SavedX = 50, Scale = 2 and StepDx = 5, x must fall between
                        ' 91 and 109.
                        If Math.Abs((SavedX(LoopIndex) * Scale - PointXs2(LoopIndex))) < (StepDx * Scale) Then
                            conta_x = conta_x + 1
                        End If
                        If Math.Abs((SavedY(LoopIndex) * FontScale - PointYs2(LoopIndex))) < (StepDx * FontScale) Then
                            conta_y = conta_y + 1
                        End If

                    Next
                    ' Every pair must match in both axes, in click order.
                    If (conta_x = UBound(SavedX) + 1) And (conta_y = UBound(SavedY) + 1) Then
                        conta_y2 = True
                    End If


                    If conta_x2 = True And conta_y2 = True Then
                        conta_tot = True
                    End If
                    ' A wrong answer reports the error and disables OK until another event
                    ' re-enables it on the next pass.
                    If conta_tot <> True Then

                        errore()
                        Canvas2.Focus()

                        MainForm.ok.Enabled = False
                        sotto_es = 2
                    End If

                    If conta_tot = True Then

                        ' A correct answer hands over to p_inizio with the saved scroll value.
                        p_inizio(4, ScrollValue2)

                    End If

                End If
            Case 4
                ' Only an inizio event ends the exercise.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Finish()

                End If
        End Select

    End Sub

End Module
