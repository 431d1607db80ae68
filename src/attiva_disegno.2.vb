' Implements a two-step polyline tool driven by sotto_es. A call with sotto_es = 1 stores the pen
' size and colour, clears up to 100 stored points and moves to step 2. Each later call reads the
' latest input from memorizza: a left-button mouse press adds a vertex, and Space removes the last
' one, drawing or erasing directly on the canvas. After every step-2 call the current vertices are
' copied to CLICCX, CLICCY and N_PUNTI. Point state lives in module fields and static arrays, so
' it persists between calls until step 1 runs again.
Partial Module attiva_disegno

    ''' <summary>
    ''' These are set in step 1 and read on every later call. _pointIndex is both the number of
    ''' stored vertices and the slot for the next one.
    ''' </summary>
    Private _lineSize, _lineColor, _canvas, _spessore_c, _pointIndex As Object

    Public Sub att_linea_spezz(ByVal spess, ByVal spess_c, ByVal colore)
        ' Static, so the 100 coordinate slots (0 to 99) survive between calls.
        Static _xCoords(99), _yCoords(99)
        Select Case sotto_es
            Case 1
                _lineSize = spess
                _spessore_c = spess_c
                _lineColor = colore
                _canvas = MainForm.SourceControl
                _pointIndex = 0
                For LoopIndex = 0 To UBound(_xCoords)
                    _xCoords(LoopIndex) = Nothing
                Next
                For LoopIndex = 0 To UBound(_yCoords)
                    _yCoords(LoopIndex) = Nothing
                Next
                _canvas.ForeColor = colore
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                ' Setting this to 2 makes the following calls handle input instead of
                ' reinitialising.
                sotto_es = 2
            Case 2
                ' Each memorizza call passes True in a single position to fetch one stored input
                ' value: control tag, event name, index, mouse button, character, key and mouse
                ' coordinates.
                Dim controllo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim evento = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim indice = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim btn = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim carattere = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing)
                Dim tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                Dim xm = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim ym = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                _canvas.focus()
                If controllo = "p" Then
                    If evento = "mousedown" Then
                        'blocco prima riga
                        If btn = 1 AndAlso _pointIndex <= UBound(_xCoords) Then
                            ' Only left-button presses made while fewer than 100 points are stored
                            ' reach this line. Any further clicks are ignored.
                            _xCoords(_pointIndex) = xm
                            _yCoords(_pointIndex) = ym
                            Dim grafico = _canvas.CreateGraphics()
                            Dim filler = New SolidBrush(Color.Black)
                            ' The dot's bounding box starts at the click point rather than being
                            ' centred on it. For example, with size 3 at (10,10) it covers 10 to
                            ' 16 on each axis.
                            grafico.FillEllipse(filler, xm, ym, _lineSize * 2, _lineSize * 2)
                            filler.Dispose()
                            ' The first point gets only a dot. From the second point on, a segment
                            ' joins the previous vertex to this one, running between the dots'
                            ' top-left corners.
                            If _pointIndex > 0 Then
                                Dim colore_linea As Color = _lineColor
                                Dim penna = New Pen(colore_linea, _lineSize)
                                grafico.DrawLine(penna, _xCoords(_pointIndex - 1), _yCoords(_pointIndex - 1), _xCoords(_pointIndex), _yCoords(_pointIndex))
                                penna.Dispose()
                            End If
                            grafico.Dispose()
                            _pointIndex = _pointIndex + 1
                        End If
                    End If
                    If controllo = "p" Then
                        If evento = "keydown" Then
                            If tasto = Keys.Space Then
                                ' Space undoes the last vertex. With a single point, its dot is
                                ' painted over in the background colour and the count drops to 0.
                                ' The coordinates stay in the array but are overwritten by the
                                ' next click.
                                If _pointIndex = 1 Then
                                    Dim grafico = _canvas.CreateGraphics()
                                    Dim filler = New SolidBrush(_canvas.BackColor)
                                    grafico.FillEllipse(filler, _xCoords(_pointIndex - 1), _yCoords(_pointIndex - 1), _lineSize * 2, _lineSize * 2)
                                End If
                                If _pointIndex = 1 Then
                                    _pointIndex = _pointIndex - 1
                                End If
                                ' Because the block above has already lowered a count of 1 to 0,
                                ' this runs only for 2 or more points. For example, with 3 points
                                ' the count becomes 2, the segment from vertex 1 to vertex 2 and
                                ' the dot of vertex 2 are redrawn in the background colour, and
                                ' slot 2 is cleared.
                                If _pointIndex > 1 Then
                                    _pointIndex = _pointIndex - 1
                                    Dim grafico = _canvas.CreateGraphics()
                                    Dim sfondo As Color = _canvas.BackColor
                                    Dim cancel = New Pen(sfondo, _lineSize)
                                    grafico.DrawLine(cancel, _xCoords(_pointIndex - 1), _yCoords(_pointIndex - 1), _xCoords(_pointIndex), _yCoords(_pointIndex))
                                    ''cancellazione
                                    Dim filler = New SolidBrush(_canvas.BackColor)
                                    grafico.FillEllipse(filler, _xCoords(_pointIndex), _yCoords(_pointIndex), _lineSize * 2, _lineSize * 2)

                                    _xCoords(_pointIndex) = Nothing
                                    _yCoords(_pointIndex) = Nothing
                                End If
                            End If
                        End If
                    End If
                End If
                ' Runs after every step-2 call, whatever the event.
                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True
                ' Only the first _pointIndex entries of CLICCX and CLICCY are refreshed. N_PUNTI
                ' tells readers how many entries are current.
                For LoopIndex = 0 To _pointIndex - 1
                    CLICCX(LoopIndex) = _xCoords(LoopIndex)
                Next
                For LoopIndex = 0 To _pointIndex - 1
                    CLICCY(LoopIndex) = _yCoords(LoopIndex)
                Next
                N_PUNTI = _pointIndex
        End Select
    End Sub
End Module
