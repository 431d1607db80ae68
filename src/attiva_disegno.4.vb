' Lets the user click a chain of connected points on the main form's drawing surface, and shows a
' live angle reading once two points exist. The shared flag sotto_es drives a two-step state
' machine. A call with value 1 stores the pen settings, clears the point buffers, shows the result
' label and moves the flag to 2. Each later call handles one stored input event. Points live in
' Static arrays that survive between calls, and after every event they are copied into CLICCX,
' CLICCY and N_PUNTI, where the angle preview reads them back.
Partial Module attiva_disegno
    Public Sub att_linea_spezz_ang(spess, spess_c, colore)
        ' Static locals keep the chain's settings and points alive across the separate event
        ' calls; the arrays give 100 slots, indices 0 to 99.
        Static LineThickness
        Static LineColor
        Static DrawSurface2
        Static SecondaryThickness
        Static PointCount2
        Static XPoints2(99)
        Static YPoints2(99)
        If sotto_es = 1 Then
            LineThickness = spess
            SecondaryThickness = spess_c
            LineColor = colore
            DrawSurface2 = MainForm.SourceControl
            PointCount2 = 0
            ' Clearing every slot means a new chain never sees coordinates left from an earlier
            ' one.
            For LoopIndex = 0 To UBound(XPoints2)
                XPoints2(LoopIndex) = Nothing
            Next
            For LoopIndex = 0 To UBound(YPoints2)
                YPoints2(LoopIndex) = Nothing
            Next
            DrawSurface2.ForeColor = colore
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False
            ' Moving to state 2 here makes later calls process events instead of re-initialising.
            sotto_es = 2
            MainForm.ResultLabel.Left = MainForm.SourceControl.Left
            MainForm.ResultLabel.Top = MainForm.SourceControl.Top
            ' The label size follows FontScale, so 16 becomes 24 points at a scale of 1.5.
            MainForm.ResultLabel.Font = New Font("arial", 16 * FontScale, Drawing.FontStyle.Bold)
            MainForm.ResultLabel.AutoSize = True
            MainForm.ResultLabel.Visible = True
            MainForm.ResultLabel.BringToFront()
            MainForm.ResultLabel.Text = 0 & " gradi"
        ElseIf sotto_es = 2 Then
            ' These calls differ only in which argument is True, and each result is kept under the
            ' name of the event field it is later used as.
            Dim sourceName = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim eventName = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim indice = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim mouseButton = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim carattere = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing)
            Dim keyCode = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)

            Dim clickX = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim clickY = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)


            DrawSurface2.focus()
            If sourceName = "p" Then
                If eventName = "mousedown" Then
                    ' PointCount2 is always the index of the next free slot, so the upper-bound
                    ' check stops taking clicks after the 100th point.
                    If mouseButton = 1 AndAlso PointCount2 <= UBound(XPoints2) Then
                        XPoints2(PointCount2) = clickX
                        YPoints2(PointCount2) = clickY
                        Dim grafico = DrawSurface2.CreateGraphics
                        Dim pennello As New SolidBrush(Drawing.Color.Black)
                        ' The dot's top-left corner sits on the click, with a width and height of
                        ' twice the thickness, e.g. 6 pixels for a thickness of 3.
                        grafico.FillEllipse(pennello, clickX, clickY, LineThickness * 2, LineThickness * 2)
                        pennello.Dispose()
                        ' From the second point on, a segment joins the previous point to the new
                        ' one.
                        If PointCount2 > 0 Then
                            Dim penna As New Pen(CType(LineColor, Color), CSng(LineThickness))
                            grafico.DrawLine(penna, XPoints2(PointCount2 - 1), YPoints2(PointCount2 - 1), XPoints2(PointCount2), YPoints2(PointCount2))
                            penna.Dispose()
                        End If
                        PointCount2 = PointCount2 + 1
                        grafico.Dispose()
                    End If
                End If
            End If

            ' The preview follows the live cursor rather than the stored click, converted to the
            ' surface's client coordinates.
            Dim punto_mouse As Point = MainForm.SourceControl.PointToClient(Cursor.Position)
            If sourceName = "p" Then
                If eventName = "mousemove" Then
                    If PointCount2 = 2 Then
                        MainForm.ResultLabel.Enabled = False
                        ' CLICCX and CLICCY still hold the copy made at the end of the previous
                        ' call, so both placed points are already there; the cursor acts as the
                        ' third point.
                        Dim measured = calcola_ang(CLICCX(0), CLICCX(1), punto_mouse.X, CLICCY(0), CLICCY(1), punto_mouse.Y)
                        ' The reading is the complement to a full turn: a measured 90 shows as 270
                        ' gradi, with CInt rounding to a whole degree.
                        Dim angle = 360 - measured
                        MainForm.ResultLabel.Text = CInt(angle) & " gradi"
                    End If
                End If
            End If
            If sourceName = "p" Then
                If eventName = "keydown" Then
                    ' The space key removes the last point.
                    If keyCode = Keys.Space Then
                        ' A lone point has no segment, so only its dot is painted over in the
                        ' background colour.
                        If PointCount2 = 1 Then
                            Dim grafico = DrawSurface2.CreateGraphics
                            Dim pennello As New SolidBrush(CType(DrawSurface2.BackColor, Color))
                            grafico.FillEllipse(pennello, XPoints2(PointCount2 - 1), YPoints2(PointCount2 - 1), LineThickness * 2, LineThickness * 2)
                        End If
                        ' Dropping the count to 0 here keeps the next check from also firing for
                        ' the same key press.
                        If PointCount2 = 1 Then
                            PointCount2 = PointCount2 - 1
                        End If
                        If PointCount2 > 1 Then
                            ' Decrementing first makes PointCount2 the index of the removed point,
                            ' so the segment from the point before it and the removed dot are both
                            ' painted over, and its slot is emptied.
                            PointCount2 = PointCount2 - 1
                            Dim grafico = DrawSurface2.CreateGraphics
                            Dim penna = New Pen(CType(DrawSurface2.BackColor, Color), CSng(LineThickness))
                            grafico.DrawLine(penna, XPoints2(PointCount2 - 1), YPoints2(PointCount2 - 1), XPoints2(PointCount2), YPoints2(PointCount2))
                            Dim pennello As New SolidBrush(CType(DrawSurface2.BackColor, Color))
                            grafico.FillEllipse(pennello, XPoints2(PointCount2), YPoints2(PointCount2), LineThickness * 2, LineThickness * 2)
                            XPoints2(PointCount2) = Nothing
                            YPoints2(PointCount2) = Nothing
                        End If
                    End If
                End If
            End If

            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            ' Copying on every event keeps CLICCX, CLICCY and N_PUNTI in step with the chain after
            ' a click or an undo; slots past N_PUNTI are not cleared here.
            For LoopIndex = 0 To PointCount2 - 1
                CLICCX(LoopIndex) = XPoints2(LoopIndex)
            Next
            For LoopIndex = 0 To PointCount2 - 1
                CLICCY(LoopIndex) = YPoints2(LoopIndex)
            Next
            N_PUNTI = PointCount2

        End If
    End Sub
End Module
