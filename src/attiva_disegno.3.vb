Partial Module attiva_disegno
    Private PenWidth, PenColor, SpecialLineStyle As Object
    Private DrawSurface As Object
    Private PointCount As Object


    ''' <summary>
    ''' Runs as a two-step state machine on sotto_es: step 1 resets the drawing state, and step 2
    ''' handles one mouse or key event per call.
    ''' </summary>
    Sub att_linea_spezz_speciale(ByVal spess, ByVal spess_c, ByVal colore)

        ' Static, so the clicked points survive between calls. Each array holds at most 100 points
        ' (indexes 0 to 99).
        Static XPoints(99) As Object
        Static YPoints(99) As Object
        Select Case sotto_es
            Case 1
                PenWidth = spess
                SpecialLineStyle = spess_c
                PenColor = colore
                DrawSurface = MainForm.SourceControl
                PointCount = 0

                'azzero
                For LoopIndex = 0 To UBound(XPoints)
                    XPoints(LoopIndex) = Nothing
                Next

                For LoopIndex = 0 To UBound(YPoints)
                    YPoints(LoopIndex) = Nothing
                Next

                DrawSurface.ForeColor = colore
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                ' Later calls go straight to event handling until sotto_es is set back to 1.
                sotto_es = 2
            Case 2
                Dim x = Game.memorizza(, , , , , , , , , , , True)
                Dim x1 = Game.memorizza(, , , , , , , , , , , , , True)
                Dim x2 = Game.memorizza(, , , , , , , , True)
                Dim x3 = Game.memorizza(, , , , , , , True)

                Dim y, y1
                Dim y2 = Game.memorizza(, , , , , , , , , , , , , , , , , True)
                Dim y3 = Game.memorizza(, , , , , , , , , , , , , , , True)
                y1 = Game.memorizza(, , , , , , , , , True)
                y = Game.memorizza(, , , , , , , , , , True)

                ' The surface takes the focus so that key presses, such as the space bar, reach
                ' it.
                DrawSurface.focus()

                If x = "p" Then
                    If x1 = "mousedown" Then
                        If x3 = 1 AndAlso PointCount <= UBound(XPoints) Then

                            XPoints(PointCount) = y1
                            YPoints(PointCount) = y
                            Dim tipo_l = DrawSurface.CreateGraphics
                            Dim maschero_tondo As SolidBrush
                            maschero_tondo = New SolidBrush(Color.Black)
                            ' A dot whose diameter is twice the pen width marks the click. For
                            ' example, width 3 gives a 6 by 6 dot.
                            tipo_l.FillEllipse(maschero_tondo, y1, y, PenWidth * 2, PenWidth * 2)

                            ' A segment needs a previous point, so the first click draws only its
                            ' dot.
                            If PointCount > 0 Then
                                Dim pen_new As New Pen(CType(PenColor, Color), PenWidth)
                                Dim x_prec, y_prec, x4, y4
                                x_prec = XPoints(PointCount - 1) : y_prec = YPoints(PointCount - 1)
                                x4 = XPoints(PointCount) : y4 = YPoints(PointCount)
                                tipo_l.DrawLine(pen_new, x_prec, y_prec, x4, y4)
                                pen_new.Dispose()
                            End If
                            maschero_tondo.Dispose()
                            tipo_l.Dispose()
                            PointCount = PointCount + 1
                        End If
                    End If
                End If

                If x = "p" Then
                    If x1 = "keydown" Then
                        If y3 = 32 Then
                            ' With a single point there is no segment, so only its dot is painted
                            ' over in the background colour.
                            If PointCount = 1 Then
                                Dim tipo_l = DrawSurface.CreateGraphics
                                Dim maschero_tondo As SolidBrush
                                maschero_tondo = New SolidBrush(DrawSurface.BackColor)
                                tipo_l.FillEllipse(maschero_tondo, XPoints(PointCount - 1), YPoints(PointCount - 1), PenWidth * 2, PenWidth * 2)
                            End If
                            If PointCount = 1 Then PointCount = PointCount - 1
                            ' The removed segment is overdrawn in red rather than erased.
                            If PointCount > 1 Then
                                PointCount = PointCount - 1
                                Dim tipo_l = DrawSurface.CreateGraphics
                                Dim penna As New Pen(Color.Red, PenWidth)
                                tipo_l.DrawLine(penna, XPoints(PointCount - 1), YPoints(PointCount - 1), XPoints(PointCount), YPoints(PointCount))
                                Dim maschero_tondo As New SolidBrush(DrawSurface.BackColor)
                                tipo_l.FillEllipse(maschero_tondo, XPoints(PointCount), YPoints(PointCount), PenWidth * 2, PenWidth * 2)
                                XPoints(PointCount) = Nothing
                                YPoints(PointCount) = Nothing
                            End If
                            ' With no points left, a full repaint clears what remains.
                            If PointCount = 0 Then MainForm.SourceControl.Invalidate()
                        End If
                    End If
                End If

                'fine
                MainForm.ok.Visible = True : MainForm.ok.Enabled = True


                ' Only the first PointCount entries are written, and N_PUNTI says how many are
                ' valid.
                For LoopIndex = 0 To PointCount - 1
                    CLICCX(LoopIndex) = XPoints(LoopIndex)
                Next
                For LoopIndex = 0 To PointCount - 1
                    CLICCY(LoopIndex) = YPoints(LoopIndex)
                Next
                N_PUNTI = PointCount

        End Select

    End Sub
End Module
