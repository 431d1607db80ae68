Partial Module attiva_disegno

    Private _lineSize, _lineColor, _canvas, _lineOffset, _pointIndex As Object

    Public Sub att_linea_spezz(ByVal spess, ByVal spess_c, ByVal colore)
        ' Static keeps both arrays alive between calls, 100 slots each (0 to 99); only indexes
        ' below _pointIndex hold live points.
        Static _xCoords(99), _yCoords(99)
        ' Step 1 runs once to set up, then moves to step 2, which handles one mouse or key event
        ' per call.
        Select Case sotto_es
            Case 1
                _lineSize = spess
                _lineOffset = spess_c
                _lineColor = colore
                _canvas = MainForm.SourceControl
                _pointIndex = 0
                ' The arrays are Static, so points from an earlier run must be cleared here.
                For LoopIndex = 0 To UBound(_xCoords)
                    _xCoords(LoopIndex) = Nothing
                Next
                For LoopIndex = 0 To UBound(_yCoords)
                    _yCoords(LoopIndex) = Nothing
                Next
                _canvas.ForeColor = colore
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                Dim direzione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim mossa = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim btn = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim k = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing)
                Dim asc = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                Dim xm = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim ym = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                _canvas.focus()
                If direzione = "p" Then
                    If mossa = "mousedown" Then
                        'blocco prima riga
                        If btn = 1 AndAlso _pointIndex <= UBound(_xCoords) Then
                            _xCoords(_pointIndex) = xm
                            _yCoords(_pointIndex) = ym
                            Dim riga2 = xm
                            Dim riga3 = ym
                            Dim LAC = _canvas.CreateGraphics()
                            Dim filler = New SolidBrush(Color.Black)
                            ' The ellipse box starts at the click, so the dot sits below and right
                            ' of it; with _lineSize 3 it fills (x, y) to (x+6, y+6).
                            LAC.FillEllipse(filler, riga2, riga3, _lineSize * 2, _lineSize * 2)
                            filler.Dispose()
                            ' The first point has nothing to join, so it gets only its dot.
                            If _pointIndex > 0 Then
                                Dim colore_linea As Color = _lineColor
                                Dim perncilsp = New Pen(colore_linea, _lineSize)
                                Dim sottx = _xCoords(_pointIndex - 1)
                                Dim sotty = _yCoords(_pointIndex - 1)
                                Dim nuovx = _xCoords(_pointIndex)
                                Dim nuovy = _yCoords(_pointIndex)
                                LAC.DrawLine(perncilsp, sottx, sotty, nuovx, nuovy)
                                perncilsp.Dispose()
                            End If
                            LAC.Dispose()
                            ' Incremented after storing, so _pointIndex always equals the number
                            ' of points drawn.
                            _pointIndex = _pointIndex + 1
                        End If
                    End If
                    If direzione = "p" Then
                        If mossa = "keydown" Then
                            If asc = 32 Then
                                ' With a single point, only its dot is erased; this must read slot
                                ' 0 before the decrement below.
                                If _pointIndex = 1 Then
                                    Dim LAC = _canvas.CreateGraphics()
                                    Dim filler = New SolidBrush(_canvas.BackColor)
                                    LAC.FillEllipse(filler, _xCoords(_pointIndex - 1), _yCoords(_pointIndex - 1), _lineSize * 2, _lineSize * 2)
                                End If
                                If _pointIndex = 1 Then
                                    _pointIndex = _pointIndex - 1
                                End If
                                If _pointIndex > 1 Then
                                    ' Decrement first so _pointIndex names the removed point and
                                    ' _pointIndex - 1 the new last one.
                                    _pointIndex = _pointIndex - 1
                                    Dim ultima = _canvas.CreateGraphics()
                                    Dim sfondo As Color = _canvas.BackColor
                                    Dim cancel = New Pen(sfondo, _lineSize)
                                    ' Redrawing the segment in the background colour erases it.
                                    ultima.DrawLine(cancel, _xCoords(_pointIndex - 1), _yCoords(_pointIndex - 1), _xCoords(_pointIndex), _yCoords(_pointIndex))
                                    ''cancellazione
                                    Dim filler = New SolidBrush(_canvas.BackColor)

                                    Dim PIS_XA = _xCoords(_pointIndex)
                                    Dim l_ = _yCoords(_pointIndex)
                                    Dim SPESSOREC_ = _lineSize * 2
                                    Dim SPESSOREC_S = _lineSize * 2

                                    ultima.FillEllipse(filler, PIS_XA, l_, SPESSOREC_, SPESSOREC_S)

                                    _xCoords(_pointIndex) = Nothing
                                    _yCoords(_pointIndex) = Nothing
                                End If
                            End If
                        End If
                    End If
                End If
                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True
                ' Copied after every event so CLICCX, CLICCY and N_PUNTI always match the current
                ' path.
                For LoopIndex = 0 To _pointIndex - 1
                    CLICCX(LoopIndex) = _xCoords(LoopIndex)
                Next
                For LoopIndex = 0 To _pointIndex - 1
                    CLICCY(LoopIndex) = _yCoords(LoopIndex)
                Next
                N_PUNTI = _pointIndex
                Dim num_pun = _pointIndex
                Dim p1x = _xCoords(0)
                Dim p1y = _xCoords(1)
                Dim p2x = _xCoords(2)
                Dim p2y = _xCoords(3)
                Dim p3x = _xCoords(4)
                Dim p3y = _xCoords(5)
                Dim p4x = _xCoords(6)
        End Select
    End Sub
End Module
