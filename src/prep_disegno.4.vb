' Draws a regular polygon from a center, a radius, a side count and a rotation in degrees, with
' coordinates multiplied by Scale and y also by RPV. p_pol_reg draws straight onto a Graphics made
' from MainForm.SourceControl. p_pol_reg4_bmp first records its arguments in the POL_REG_* module
' fields, then draws the same figure into MIA_BITMAP and refreshes the control. For more than two
' sides, both also pass the vertex arrays to a circle helper and fill a centered ellipse in
' color_a.
Partial Module prep_disegno
    Public Sub p_pol_reg(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)
        Dim pic As Object = MainForm.SourceControl

        Dim fi, fis, x(n_lati - 1), y(n_lati - 1)
        fis = 2 * pigreco / n_lati
        For LoopIndex = 0 To n_lati - 1
            ' The start offset pi/2 - pi/n puts vertices 0 and 1 either side of the +y direction,
            ' so that edge is centered on it. For n_lati=3 and orient=0 the vertices fall at 30°,
            ' 150° and 270°.
            fi = fis * LoopIndex + (pigreco / 2 - pigreco / n_lati) + pigreco / 180 * orient
            x(LoopIndex) = Math.Cos(fi) * raggio + cx
            y(LoopIndex) = Math.Sin(fi) * raggio + cy
        Next
        Dim x0, y0, x1, y1 As Integer
        Dim g As Graphics = MainForm.SourceControl.CreateGraphics()
        Dim colore_b As Color = New Color
        colore_b = color_b
        Dim pen As Pen = New Pen(colore_b, spess)
        ' Each pass joins vertex i to vertex i+1 after scaling and rounding up with Ceiling; the
        ' edge back to vertex 0 is drawn after the loop.
        For LoopIndex = 0 To UBound(x) - 1
            x0 = Math.Ceiling(x(LoopIndex) * Scale)
            y0 = Math.Ceiling((y(LoopIndex) * Scale) * RPV)
            x1 = Math.Ceiling(x(LoopIndex + 1) * Scale)
            y1 = Math.Ceiling((y(LoopIndex + 1) * Scale) * RPV)
            g.DrawLine(pen, x0, y0, x1, y1)
        Next
        x0 = Math.Ceiling(x(UBound(x)) * Scale)
        y0 = Math.Ceiling((y(UBound(y)) * Scale) * RPV)
        x1 = Math.Ceiling(x(0) * Scale)
        y1 = Math.Ceiling((y(0) * Scale) * RPV)
        g.DrawLine(pen, x0, y0, x1, y1)

        Dim d0
        d0 = Int(Math.Sqrt((x(1) - x(0)) ^ 2 + (y(1) - y(0)) ^ 2))

        If n_lati > 2 Then
            ' The helper gets the unscaled vertex arrays together with a radius already multiplied
            ' by Scale, 1.18 times the polygon's radius.
            Call p_sett_circ_pol_RPV(x, y, (raggio * 1.18) * Scale, 1, color_a, -1)
            Dim pennello As New System.Drawing.SolidBrush(color_a)

            Dim x0e, y0e, xe, ye As Integer

            ' The ellipse spans 0.8 of the scaled radius, and its height is also multiplied by
            ' RPV; Abs keeps both sizes non-negative.
            xe = Math.Abs(raggio * 0.8 * Scale)
            ye = Math.Abs(raggio * 0.8 * Scale * RPV)
            ' Subtracting half the size centers the ellipse on the scaled center: raggio=10,
            ' Scale=2, cx=50 gives xe=16 and x0e=92.
            x0e = cx * Scale - xe / 2
            y0e = cy * Scale * RPV - ye / 2
            g.FillEllipse(pennello, x0e, y0e, xe, ye)
            pennello.Dispose()
        End If
        pen.Dispose()
        g.Dispose()
    End Sub
    Public Sub p_pol_reg4_bmp(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)
        ' Each call overwrites these fields with its own arguments.
        POL_REG_CX = cx
        POL_REG_CY = cy
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient

        Dim pic As Object = MainForm.SourceControl

        Dim fi, fis, x(n_lati - 1), y(n_lati - 1)
        fis = 2 * pigreco / n_lati
        For LoopIndex = 0 To n_lati - 1
            fi = fis * LoopIndex + (pigreco / 2 - pigreco / n_lati) + pigreco / 180 * orient
            x(LoopIndex) = Math.Cos(fi) * raggio + cx
            y(LoopIndex) = Math.Sin(fi) * raggio + cy
        Next
        Dim x0, y0, x1, y1 As Integer
        Using g As Graphics = Graphics.FromImage(MIA_BITMAP)
            Dim colore_b As Color = New Color
            colore_b = color_b
            Dim pen As Pen = New Pen(colore_b, spess)
            For LoopIndex = 0 To UBound(x) - 1
                x0 = Math.Ceiling(x(LoopIndex) * Scale)
                y0 = Math.Ceiling((y(LoopIndex) * Scale) * RPV)
                x1 = Math.Ceiling(x(LoopIndex + 1) * Scale)
                y1 = Math.Ceiling((y(LoopIndex + 1) * Scale) * RPV)
                g.DrawLine(pen, x0, y0, x1, y1)
            Next
            x0 = Math.Ceiling(x(UBound(x)) * Scale)
            y0 = Math.Ceiling((y(UBound(y)) * Scale) * RPV)
            x1 = Math.Ceiling(x(0) * Scale)
            y1 = Math.Ceiling((y(0) * Scale) * RPV)
            g.DrawLine(pen, x0, y0, x1, y1)

            Dim d0
            d0 = Int(Math.Sqrt((x(1) - x(0)) ^ 2 + (y(1) - y(0)) ^ 2))

            If n_lati > 2 Then
                Call p_sett_circ_pol_RPV_bmp(x, y, (raggio * 1.18) * Scale, 1, color_a, -1)
                Dim pennello As New System.Drawing.SolidBrush(color_a)

                Dim x0e, y0e, xe, ye As Integer

                xe = Math.Abs(raggio * 0.8 * Scale)
                ye = Math.Abs(raggio * 0.8 * Scale * RPV)
                x0e = cx * Scale - xe / 2
                y0e = cy * Scale * RPV - ye / 2
                g.FillEllipse(pennello, x0e, y0e, xe, ye)
                pennello.Dispose()
            End If
            pen.Dispose()
        End Using
        ' The control is asked to repaint only after the Using block has released the bitmap's
        ' Graphics.
        pic.Refresh()
    End Sub

End Module
