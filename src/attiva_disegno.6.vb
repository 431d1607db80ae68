' Lets the user draw a broken line by clicking points on MainForm.SourceControl, in two phases
' selected by sotto_es. On the call with sotto_es = 1, it stores the grid geometry and colours in
' Static locals, empties the 100 point slots and moves sotto_es to 2. On each later call, it reads
' the current input values through Game.memorizza. When controllo is "p", a mousedown with bottone
' 1 adds a point, while Space removes the last one and repaints the grid over the erased segment.
' After every phase-two call, the points are copied into CLICCX, CLICCY and N_PUNTI for the ok
' button's handler.
Partial Module attiva_disegno
    Public Sub att_linea_spezz_2_bis(ByVal x, ByVal y, ByVal larg_c, ByVal alt_c, ByVal rig_ret, ByVal col_ret, ByVal color_a, ByVal spess, ByVal spess_c, ByVal colore)
        ' Static locals keep their values between calls. The arrays hold up to 100 points (indices
        ' 0 to 99), and PointCount3 is both the number stored and the index of the next free slot.
        Static PointsX(99), PointsY(99)
        Static StartX
        Static StartY
        Static larg_cella
        Static alt_cella
        Static n_righe
        Static n_colonne
        Static AccentColor
        Static Thickness
        Static spess_reticolo
        Static PenColor2
        Static PointCount3
        Static Canvas
        ' Any sotto_es value other than 1 or 2 makes the whole call do nothing.
        If sotto_es = 1 Then
            StartX = x
            StartY = y
            larg_cella = larg_c
            alt_cella = alt_c
            n_righe = rig_ret
            n_colonne = col_ret
            AccentColor = color_a
            Thickness = spess
            spess_reticolo = spess_c
            AccentColor = color_a
            PenColor2 = colore
            Canvas = MainForm.SourceControl
            PointCount3 = 0
            ' Every slot is emptied so that a new drawing never inherits points from an earlier
            ' one.
            For LoopIndex = 0 To UBound(PointsX)
                PointsX(LoopIndex) = Nothing
            Next
            For LoopIndex = 0 To UBound(PointsY)
                PointsY(LoopIndex) = Nothing
            Next
            Canvas.ForeColor = colore
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2
        ElseIf sotto_es = 2 Then
            ' These eight calls differ only in which of the 19 arguments is True, and each result
            ' is kept under its own local name.
            Dim controllo = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim evento = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim indice = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim bottone = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim carattere = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing)
            Dim tasto = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
            Dim x1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim y1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            MainForm.SourceControl.Focus()

            If controllo = "p" Then
                If evento = "mousedown" Then
                    ' When PointCount3 reaches 100, the bound check fails and further clicks are
                    ' ignored instead of overflowing the arrays.
                    If bottone = 1 AndAlso PointCount3 <= UBound(PointsX) Then
                        PointsX(PointCount3) = x1
                        PointsY(PointCount3) = y1
                        Dim g1 = Canvas.CreateGraphics
                        Dim pennello As New SolidBrush(Color.Black)
                        ' The click is the top-left corner of the dot's bounding box. For example,
                        ' with Thickness 3 the dot is a 6 by 6 ellipse that starts at (x1, y1).
                        g1.FillEllipse(pennello, x1, y1, Thickness * 2, Thickness * 2)
                        pennello.Dispose()
                        ' A segment is drawn only from the second point on. It runs from the
                        ' previous point to the new one, before PointCount3 is incremented.
                        If PointCount3 > 0 Then
                            Dim penna As Pen
                            Dim colore_penna As Color = PenColor2
                            penna = New Pen(colore_penna, CSng(Thickness))
                            g1.DrawLine(penna, PointsX(PointCount3 - 1), PointsY(PointCount3 - 1), PointsX(PointCount3), PointsY(PointCount3))
                            penna.Dispose()
                        End If
                        g1.Dispose()
                        PointCount3 = PointCount3 + 1
                    End If
                End If
            End If

            If controllo = "p" Then
                If evento = "keydown" Then
                    If tasto = Keys.Space Then
                        ' With a single point, only its dot is painted over in the background
                        ' colour. The decrement on the next check must come after this step,
                        ' because the erase reads index PointCount3 - 1.
                        If PointCount3 = 1 Then
                            Dim g1 = Canvas.CreateGraphics
                            Dim pennello As New SolidBrush(Canvas.BackColor)
                            g1.FillEllipse(pennello, PointsX(PointCount3 - 1), PointsY(PointCount3 - 1), Thickness * 2, Thickness * 2)
                            pennello.Dispose()
                            g1.Dispose()
                        End If
                        If PointCount3 = 1 Then
                            PointCount3 = PointCount3 - 1
                        End If
                        ' With two or more points, the count is decremented first so that it
                        ' indexes the removed point. For example, 3 becomes 2, which erases the
                        ' segment from point 1 to point 2 and then point 2's dot. Painting the
                        ' segment over in the background colour can cut the grid, so p_reticolo
                        ' redraws the grid from the stored geometry.
                        If PointCount3 > 1 Then
                            PointCount3 = PointCount3 - 1
                            Dim g1 = Canvas.CreateGraphics
                            Dim colore_sfondo As Color = Canvas.BackColor
                            Dim penna As New Pen(colore_sfondo, CSng(Thickness))
                            g1.DrawLine(penna, PointsX(PointCount3 - 1), PointsY(PointCount3 - 1), _
                                        PointsX(PointCount3), PointsY(PointCount3))
                            penna.Dispose()
                            p_reticolo(StartX, StartY, larg_cella, alt_cella, n_righe, n_colonne, 5, 5, AccentColor, spess_reticolo)
                            Dim pennello As New SolidBrush(Canvas.BackColor)
                            g1.FillEllipse(pennello, PointsX(PointCount3), PointsY(PointCount3), Thickness * 2, Thickness * 2)
                            pennello.Dispose()
                            g1.Dispose()
                            ' The freed slot is cleared so that it matches the reduced count.
                            PointsX(PointCount3) = Nothing
                            PointsY(PointCount3) = Nothing

                        End If

                    End If
                End If
            End If


            ' These steps run after every phase-two call, whatever the event was.
            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            ' Only the filled slots are copied. With zero points, both loops are skipped and
            ' N_PUNTI becomes 0.
            For LoopIndex = 0 To PointCount3 - 1
                CLICCX(LoopIndex) = PointsX(LoopIndex)
            Next
            For LoopIndex = 0 To PointCount3 - 1
                CLICCY(LoopIndex) = PointsY(LoopIndex)
            Next
            N_PUNTI = PointCount3

        End If

    End Sub
End Module
