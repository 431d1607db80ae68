' Runs a polyline-drawing exercise as a state machine that advances through repeated calls, with
' the shared sotto_es choosing the stage. Stage 1 stores the expected vertices, tolerance, pen
' settings and target control in module fields, then clears the static click buffers. Stage 2
' handles one event from Game.memorizza per call: a left click adds a vertex drawn straight onto
' the control, and Space removes the last vertex. After each stage-2 call the clicks are copied to
' CLICCX, CLICCY and N_PUNTI, and an "ok" press checks them against the expected points. On
' success ScreenPreparer.p_inizio is called with 4, and in stage 4 an "inizio" press calls
' Game.fine.
Partial Module attiva_disegno
    Private _originX2 As Object
    Private _originY2 As Object
    Private _tolerance As Object
    Private _lineThickness2 As Object
    Private _lineColor3 As Object
    Private _scrollMode As Object
    Private _canvas2 As Object
    Private _highlightThickness As Object
    Private _pointCount2 As Object

    Public Sub att_linea_spezz_val_punti_clicc(ByVal x, ByVal y, ByVal dx, ByVal spess, ByVal spess_c, ByVal colore, ByVal autoredr, ByVal scroll)
        ' Static buffers keep up to 50 clicked vertices across calls, and stage 1 empties them.
        Static _pointsX(49), _pointsY(49)
        Select Case sotto_es
            Case 1
                _originX2 = x
                _originY2 = y
                _lineThickness2 = spess
                _highlightThickness = spess_c
                _lineColor3 = colore
                _scrollMode = scroll
                _tolerance = dx
                _canvas2 = MainForm.SourceControl
                _pointCount2 = 0
                For LoopIndex = 0 To UBound(_pointsX)
                    _pointsX(LoopIndex) = Nothing
                Next
                For LoopIndex = 0 To UBound(_pointsY)
                    _pointsY(LoopIndex) = Nothing
                Next
                _canvas2.ForeColor = colore
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                ' Each read passes True at a different argument position to get one part of the
                ' latest event; pulsante later reads the same position as chi.
                Dim chi = Game.memorizza(, , , , , , , , , , , True)
                Dim cosa = Game.memorizza(, , , , , , , , , , , , , True)
                Dim quale = Game.memorizza(, , , , , , , , True)
                Dim bottone = Game.memorizza(, , , , , , , True)
                Dim carattere = Game.memorizza(, , , , , , , , , , , , , , , , , True)
                Dim key = Game.memorizza(, , , , , , , , , , , , , , , True)
                Dim memX = Game.memorizza(, , , , , , , , , True)
                Dim memY = Game.memorizza(, , , , , , , , , , True)
                _canvas2.focus()
                If chi = "p" Then
                    If cosa = "mousedown" Then
                        ' Clicks after the fiftieth are ignored because there are no free slots
                        ' left.
                        If bottone = 1 And _pointCount2 <= UBound(_pointsX) Then
                            _pointsX(_pointCount2) = memX
                            _pointsY(_pointCount2) = memY
                            Dim gc = _canvas2.CreateGraphics
                            Dim pennello As New SolidBrush(Color.Black)
                            ' The dot's bounding box starts at the click, so thickness 3 gives a 6
                            ' by 6 dot with its top-left corner at the click.
                            gc.FillEllipse(pennello, memX, memY, _lineThickness2 * 2, _lineThickness2 * 2)
                            ' The first vertex gets only a dot, and each later vertex also gets a
                            ' segment from the previous one.
                            If _pointCount2 > 0 Then
                                Dim colore_penna As New Color
                                colore_penna = _lineColor3
                                Dim penna As New Pen(colore_penna, _lineThickness2)
                                gc.DrawLine(penna, _pointsX(_pointCount2 - 1), _pointsY(_pointCount2 - 1), _pointsX(_pointCount2), _pointsY(_pointCount2))
                                penna.Dispose()
                            End If
                            pennello.Dispose()
                            gc.Dispose()
                            _pointCount2 += 1
                        End If
                    End If
                    If cosa = "keydown" Then
                        If key = Keys.Space Then
                            If _pointCount2 = 1 Then
                                Dim gc = _canvas2.CreateGraphics
                                Dim pennello As New SolidBrush(_canvas2.BackColor)
                                gc.FillEllipse(pennello, _pointsX(_pointCount2 - 1), _pointsY(_pointCount2 - 1), _lineThickness2 * 2, _lineThickness2 * 2)
                                pennello.Dispose()
                                gc.Dispose()
                            End If
                            ' Dropping to zero here makes the next test false, so a single point
                            ' is removed only once.
                            If _pointCount2 = 1 Then
                                _pointCount2 = _pointCount2 - 1
                            End If
                            ' The count is lowered first, so index _pointCount2 is the removed
                            ' vertex and _pointCount2 - 1 is its predecessor, and the segment
                            ' between them is painted over in the background colour.
                            If _pointCount2 > 1 Then
                                _pointCount2 = _pointCount2 - 1
                                Dim gc = _canvas2.CreateGraphics
                                Dim colore_penna As New Color
                                colore_penna = _canvas2.BackColor
                                Dim penna As New Pen(colore_penna, _lineThickness2)
                                gc.DrawLine(penna, _pointsX(_pointCount2 - 1), _pointsY(_pointCount2 - 1), _pointsX(_pointCount2), _pointsY(_pointCount2))
                                Dim pennello As New SolidBrush(_canvas2.BackColor)
                                gc.FillEllipse(pennello, _pointsX(_pointCount2), _pointsY(_pointCount2), _lineThickness2 * 2, _lineThickness2 * 2)
                                pennello.Dispose()
                                penna.Dispose()
                                gc.Dispose()
                                _pointsX(_pointCount2) = Nothing
                                _pointsY(_pointCount2) = Nothing
                            End If
                        End If
                    End If
                End If
                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True
                ' This runs on every stage-2 call, so N_PUNTI and the shared arrays match the
                ' current clicks, including after an undo.
                For LoopIndex = 0 To (_pointCount2 - 1)
                    CLICCX(LoopIndex) = _pointsX(LoopIndex)
                Next
                For LoopIndex = 0 To (_pointCount2 - 1)
                    CLICCY(LoopIndex) = _pointsY(LoopIndex)
                Next
                N_PUNTI = _pointCount2
                Dim pulsante = Game.memorizza(, , , , , , , , , , , True)
                If pulsante = "ok" Then
                    Dim uscita1, uscita2, uscita3, conta_x, conta_y
                    If _pointCount2 = UBound(_originX2) + 1 Then
                        uscita1 = True
                    End If
                    For LoopIndex = 0 To UBound(_originX2)
                        ' The expected coordinates and the tolerance are both scaled, and the
                        ' bound is strict: expected x 10, Scale 2, tolerance 3 accepts clicked x
                        ' strictly between 14 and 26.
                        If Math.Abs((_originX2(LoopIndex) * Scale) - (_pointsX(LoopIndex))) < (_tolerance * Scale) Then
                            conta_x += 1
                        End If
                        If Math.Abs((_originY2(LoopIndex) * Scale) - (_pointsY(LoopIndex))) < (_tolerance * Scale) Then
                            conta_y += 1
                        End If
                    Next
                    ' Points are compared in click order, so the right vertices clicked in a
                    ' different order fail.
                    If conta_x = UBound(_originX2) + 1 And conta_y = UBound(_originY2) + 1 Then
                        uscita2 = True
                    End If
                    If uscita1 = True And uscita2 = True Then
                        uscita3 = True
                    End If
                    ' A wrong answer reports an error and disables ok, which lines above re-enable
                    ' on the next stage-2 call, so the points can still be edited.
                    If uscita3 <> True Then
                        Game.errore()
                        _canvas2.Focus()
                        MainForm.ok.Enabled = False
                        sotto_es = 2
                    End If
                    If uscita3 = True Then
                        ScreenPreparer.p_inizio(4, _scrollMode)
                    End If
                End If
            Case 4
                ' Stage 4 reacts only to an "inizio" press.
                Dim pulsante = Game.memorizza(, , , , , , , , , , , True)
                If pulsante = "inizio" Then
                    Game.fine()
                End If
        End Select
    End Sub
End Module
