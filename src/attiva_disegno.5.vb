' Lets the user draw a polyline by clicking points on the main form's SourceControl, keeping up to
' 100 vertices in static arrays that persist between calls. The routine is re-entered according to
' the module-level step sotto_es: step 1 stores the grid geometry and colours passed in, clears
' the points and switches to step 2. Each call made while sotto_es is 2 reads the current input
' event through Game.memorizza. A left click adds a vertex, drawing a dot and a segment to the
' previous vertex, and Space removes the last vertex by repainting it in the background colour and
' redrawing the grid. After every step-2 call the points are copied to CLICCX, CLICCY and N_PUNTI,
' and the ok button is shown.
Partial Module attiva_disegno

    Public Sub att_linea_spezz_2(ByVal x As Object, ByVal y As Object, ByVal larg_c As Object, ByVal alt_c As Object, ByVal rig_ret As Object, ByVal col_ret As Object, ByVal color_a As Object, ByVal spess As Object, ByVal spess_c As Object, ByVal colore As Object)

        ' Static locals keep the step-1 settings alive for later step-2 calls, so the arguments
        ' passed in step 2 are ignored.
        Static _originX, _originY, larg_cella, alt_cella, n_righe, n_colonne, _accentColor, _lineThickness, spess_reticolo, _lineColor2, _pointCount, _drawingSurface As Object
        ' Upper bound 99 gives 100 slots for each coordinate, which caps the polyline at 100
        ' vertices.
        Static _pointXs(99) As Object, _pointYs(99) As Object
        Select Case sotto_es
            Case 1
                _originX = x : _originY = y : larg_cella = larg_c : alt_cella = alt_c : n_righe = rig_ret : n_colonne = col_ret : _accentColor = color_a : _lineThickness = spess : spess_reticolo = spess_c : _accentColor = color_a : _lineColor2 = colore
                _drawingSurface = MainForm.SourceControl
                _pointCount = 0
                ' Clearing both arrays keeps vertices from an earlier drawing from reaching CLICCX
                ' and CLICCY.
                For LoopIndex = 0 To UBound(_pointXs) : _pointXs(LoopIndex) = Nothing : Next LoopIndex : For LoopIndex = 0 To UBound(_pointYs) : _pointYs(LoopIndex) = Nothing : Next LoopIndex
                _drawingSurface.ForeColor = colore
                ' Setting sotto_es to 2 makes the next call handle input instead of
                ' re-initialising.
                MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False : sotto_es = 2
            Case 2
                Dim controllo, evento, indice, bottone, cod_ch, tasto, x_c, y_c As Object
                Dim x1, y1, x2, y2, w_e, h_e, grafico As Object
                Dim pennello As SolidBrush
                Dim penna As Pen
                ' Each value comes from a different optional flag of Game.memorizza, reading the
                ' control, event, button, key and click coordinates of the current input.
                controllo = Game.memorizza(, , , , , , , , , , , True)
                evento = Game.memorizza(, , , , , , , , , , , , , True)
                indice = Game.memorizza(, , , , , , , , True)
                bottone = Game.memorizza(, , , , , , , True)
                cod_ch = Game.memorizza(, , , , , , , , , , , , , , , , , True)
                tasto = Game.memorizza(, , , , , , , , , , , , , , , True)
                x_c = Game.memorizza(, , , , , , , , , True)
                y_c = Game.memorizza(, , , , , , , , , , True)
                MainForm.SourceControl.Focus()
                If controllo = "p" Then
                    If evento = "mousedown" Then
                        ' The bound check stops clicks after the 100th vertex. Only button value 1
                        ' adds a point.
                        If bottone = 1 AndAlso _pointCount <= UBound(_pointXs) Then
                            _pointXs(_pointCount) = x_c : _pointYs(_pointCount) = y_c : grafico = _drawingSurface.CreateGraphics() : pennello = New SolidBrush(Color.Black)
                            ' The dot is twice the line thickness, e.g. thickness 3 gives a 6 by 6
                            ' ellipse whose top-left corner is the click point.
                            w_e = _lineThickness * 2
                            h_e = _lineThickness * 2
                            grafico.FillEllipse(pennello, x_c, y_c, w_e, h_e)
                            ' The first vertex gets only a dot. Each later one is joined to the
                            ' vertex stored just before it.
                            If _pointCount > 0 Then
                                penna = New Pen(CType(_lineColor2, Color), CSng(_lineThickness))
                                x1 = _pointXs(_pointCount - 1) : y1 = _pointYs(_pointCount - 1)
                                x2 = _pointXs(_pointCount) : y2 = _pointYs(_pointCount)
                                grafico.DrawLine(penna, x1, y1, x2, y2)
                                penna.Dispose()
                            End If
                            _pointCount = _pointCount + 1
                            pennello.Dispose() : grafico.Dispose()
                        End If
                    End If
                End If
                If controllo = "p" Then
                    If evento = "keydown" Then
                        If tasto = Keys.Space Then
                            ' With a single vertex there is no segment, so only its dot is painted
                            ' over in the background colour.
                            If _pointCount = 1 Then
                                grafico = _drawingSurface.CreateGraphics() : pennello = New SolidBrush(CType(_drawingSurface.BackColor, Color))
                                x1 = _pointXs(_pointCount - 1)
                                y1 = _pointYs(_pointCount - 1)
                                w_e = _lineThickness * 2
                                h_e = _lineThickness * 2
                                grafico.FillEllipse(pennello, x1, y1, w_e, h_e)
                            End If
                            ' This runs after the dot is erased and leaves the count at 0, so the
                            ' multi-vertex branch below is skipped.
                            If _pointCount = 1 Then _pointCount = _pointCount - 1
                            If _pointCount > 1 Then
                                _pointCount = _pointCount - 1
                                grafico = _drawingSurface.CreateGraphics()
                                penna = New Pen(CType(_drawingSurface.BackColor, Color), CSng(_lineThickness))
                                ' After the decrement, _pointCount indexes the removed vertex, so
                                ' this repaints the last segment in the background colour.
                                grafico.DrawLine(penna, _pointXs(_pointCount - 1), _pointYs(_pointCount - 1), _pointXs(_pointCount), _pointYs(_pointCount))
                                ' Erasing the segment can wipe grid lines, so the grid is redrawn
                                ' with the stored geometry, colour and thickness.
                                prep_disegno.p_reticolo(_originX, _originY, larg_cella, alt_cella, n_righe, n_colonne, 5, 5, _accentColor, spess_reticolo)
                                pennello = New SolidBrush(CType(_drawingSurface.BackColor, Color))
                                x1 = _pointXs(_pointCount)
                                y1 = _pointYs(_pointCount)
                                w_e = _lineThickness * 2
                                h_e = _lineThickness * 2
                                grafico.FillEllipse(pennello, x1, y1, w_e, h_e)
                                pennello.Dispose() : penna.Dispose() : grafico.Dispose()
                                ' Clearing the removed slot means a later click writes into an
                                ' empty entry.
                                _pointXs(_pointCount) = Nothing : _pointYs(_pointCount) = Nothing
                            End If
                        End If
                    End If
                End If
                MainForm.ok.Visible = True
                MainForm.ok.Enabled = True
                ' Only the first _pointCount entries are copied, so CLICCX and CLICCY beyond
                ' N_PUNTI keep whatever they held before.
                For LoopIndex = 0 To _pointCount - 1
                    CLICCX(LoopIndex) = _pointXs(LoopIndex)
                Next LoopIndex
                For LoopIndex = 0 To _pointCount - 1
                    CLICCY(LoopIndex) = _pointYs(LoopIndex)
                Next LoopIndex
                N_PUNTI = _pointCount
        End Select
    End Sub
End Module
