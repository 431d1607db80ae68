' Builds a polyline point by point over repeated calls, driven by the state in sotto_es. The first
' call stores the pen settings and the drawing surface in module fields, clears the point buffers
' and moves to state 2. Each later call reads the current input event. A left mouse press draws
' and records a point, and Space removes the last point. After every state-2 call the points are
' copied into CLICCX, CLICCY and N_PUNTI.
Partial Module attiva_disegno
    ''' <summary>
    ''' These fields are set in state 1 and read on every later call, so state 2 relies on state 1
    ''' having run first.
    ''' </summary>
    Private PenWidth, PenColor, spessore_c As Object
    Private DrawSurface As Object
    Private PointCount As Object


    Sub att_linea_spezz_speciale(ByVal spess, ByVal spess_c, ByVal colore)

        ' The arrays are Static so points survive between calls, and bounds 0 to 99 allow at most
        ' 100 points.
        Static XPoints(99) As Object
        Static YPoints(99) As Object
        Select Case sotto_es
            Case 1
                PenWidth = spess
                spessore_c = spess_c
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
                ' Advancing the state makes the next call collect input instead of resetting.
                sotto_es = 2
            Case 2
                ' Each call passes True in a different optional position of Game.memorizza to
                ' obtain a different value of the current event.
                Dim controllo = Game.memorizza(, , , , , , , , , , , True)
                Dim evento = Game.memorizza(, , , , , , , , , , , , , True)
                Dim indice = Game.memorizza(, , , , , , , , True)
                Dim bottone = Game.memorizza(, , , , , , , True)

                Dim mouse_x, mouse_y
                Dim carattere = Game.memorizza(, , , , , , , , , , , , , , , , , True)
                Dim tasto = Game.memorizza(, , , , , , , , , , , , , , , True)
                mouse_x = Game.memorizza(, , , , , , , , , True)
                mouse_y = Game.memorizza(, , , , , , , , , , True)

                DrawSurface.focus()

                If controllo = "p" Then
                    If evento = "mousedown" Then
                        ' Only button 1 adds a point, and only while a slot is free, so the 101st
                        ' press is ignored.
                        If bottone = 1 AndAlso PointCount <= UBound(XPoints) Then

                            XPoints(PointCount) = mouse_x
                            YPoints(PointCount) = mouse_y
                            Dim grafico = DrawSurface.CreateGraphics
                            Dim pennello As SolidBrush
                            pennello = New SolidBrush(Color.Black)
                            ' Each point gets a black dot PenWidth*2 wide, with its top-left
                            ' corner at the click.
                            grafico.FillEllipse(pennello, mouse_x, mouse_y, PenWidth * 2, PenWidth * 2)

                            ' From the second point on, a segment joins the previous point to this
                            ' one; with PointCount 2 it runs from index 1 to index 2.
                            If PointCount > 0 Then
                                Dim penna As New Pen(CType(PenColor, Color), PenWidth)
                                Dim x_prec, y_prec, x_nuovo, y_nuovo
                                x_prec = XPoints(PointCount - 1) : y_prec = YPoints(PointCount - 1)
                                x_nuovo = XPoints(PointCount) : y_nuovo = YPoints(PointCount)
                                grafico.DrawLine(penna, x_prec, y_prec, x_nuovo, y_nuovo)
                                penna.Dispose()
                            End If
                            pennello.Dispose()
                            grafico.Dispose()
                            ' Incrementing last keeps PointCount equal to the number of stored
                            ' points.
                            PointCount = PointCount + 1
                        End If
                    End If
                End If

                If controllo = "p" Then
                    If evento = "keydown" Then
                        If tasto = Keys.Space Then
                            ' With one point there is no segment, so only its dot is painted in
                            ' the background colour and the count drops to 0.
                            If PointCount = 1 Then
                                Dim grafico = DrawSurface.CreateGraphics
                                Dim pennello As SolidBrush
                                pennello = New SolidBrush(DrawSurface.BackColor)
                                grafico.FillEllipse(pennello, XPoints(PointCount - 1), YPoints(PointCount - 1), PenWidth * 2, PenWidth * 2)
                            End If
                            If PointCount = 1 Then PointCount = PointCount - 1
                            ' With 3 points the count becomes 2, the segment from index 1 to index
                            ' 2 is redrawn in red, the dot at index 2 is painted over and slot 2
                            ' is cleared.
                            If PointCount > 1 Then
                                PointCount = PointCount - 1
                                Dim grafico = DrawSurface.CreateGraphics
                                Dim penna As New Pen(Color.Red, PenWidth)
                                grafico.DrawLine(penna, XPoints(PointCount - 1), YPoints(PointCount - 1), XPoints(PointCount), YPoints(PointCount))
                                Dim pennello As New SolidBrush(DrawSurface.BackColor)
                                grafico.FillEllipse(pennello, XPoints(PointCount), YPoints(PointCount), PenWidth * 2, PenWidth * 2)
                                XPoints(PointCount) = Nothing
                                YPoints(PointCount) = Nothing
                            End If
                            ' Once no points remain, the control is invalidated so it repaints.
                            If PointCount = 0 Then MainForm.SourceControl.Invalidate()
                        End If
                    End If
                End If

                'fine
                MainForm.ok.Visible = True : MainForm.ok.Enabled = True


                ' This copy runs on every state-2 call whatever the event, so the shared arrays
                ' hold the first PointCount points.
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
