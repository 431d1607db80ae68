' Draws regular polygons and open polylines straight onto the main form's source control,
' converting model coordinates to pixels by multiplying x by Scale, and y by Scale times RPV (or
' by Scale, or by FontScale, depending on the routine), then rounding up with Math.Ceiling. The
' two polygon routines place the vertices around the centre the same way and then draw each edge
' plus a closing edge from the last vertex back to the first. p_pol_reg4 also writes its arguments
' into the shared POL_REG_* fields. When there are more than two sides, it hands the vertex arrays
' to p_sett_circ_pol_RPV and fills a central ellipse. Each routine opens its own Graphics and Pen
' and disposes them before it returns.
Partial Module prep_disegno
    Public Sub p_pol_reg4(cx, cy, color_b, color_a, spess, raggio, n_lati, orient)
        POL_REG_CX = cx
        POL_REG_CY = cy
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient

        Dim griglia = MainForm.SourceControl

        Dim px As Object
        Dim py As Object
        ReDim px(n_lati - 1)
        ReDim py(n_lati - 1)



        Dim passo As Object = (2 * pigreco) / n_lati
        Dim fi As Object

        For LoopIndex = 0 To n_lati - 1
            ' The vertices are spaced by passo = 2π/n_lati, starting at π/2 − π/n_lati, with
            ' orient added after converting it from degrees to radians. For example, n_lati = 4
            ' and orient = 0 gives angles of 45°, 135°, 225° and 315°, which makes a square with
            ' axis-aligned sides.
            fi = (passo * LoopIndex + (pigreco / 2 - pigreco / n_lati)) + (pigreco / 180) * orient
            px(LoopIndex) = Math.Cos(fi) * raggio + cx
            py(LoopIndex) = Math.Sin(fi) * raggio + cy
        Next LoopIndex

        Dim graph As Graphics

        graph = MainForm.SourceControl.CreateGraphics

        Dim col_b As Color = Nothing
        col_b = color_b

        Dim penna As New Pen(col_b, spess)

        Dim xi, yi As Integer
        Dim xf, yf As Integer
        ' This draws only the edges between consecutive vertices; the edge from the last vertex
        ' back to the first is drawn separately afterwards. With n_lati = 0, UBound is −1, so that
        ' closing edge's index fails.
        For LoopIndex = 0 To UBound(px) - 1
            xi = Math.Ceiling(px(LoopIndex) * Scale)
            yi = Math.Ceiling(py(LoopIndex) * Scale * RPV)
            xf = Math.Ceiling(px(LoopIndex + 1) * Scale)
            yf = Math.Ceiling(py(LoopIndex + 1) * Scale * RPV)
            graph.DrawLine(penna, xi, yi, xf, yf)
        Next LoopIndex


        xi = Math.Ceiling(px(UBound(px)) * Scale)
        yi = Math.Ceiling(py(UBound(py)) * Scale * RPV)
        xf = Math.Ceiling(px(0) * Scale)
        yf = Math.Ceiling(py(0) * Scale * RPV)

        graph.DrawLine(penna, xi, yi, xf, yf)

        'colore
        Dim dd = Int(Math.Sqrt((px(1) - px(0)) ^ 2 + (py(1) - py(0)) ^ 2))

        If n_lati > 2 Then
            Dim raggio_sett As Object
            ' The radius passed on is already in pixels: 1.18 times the polygon radius, times
            ' Scale.
            raggio_sett = raggio * 1.18 * Scale
            ' spess and color_b are overwritten only after the outline is drawn, so the new values
            ' reach only the p_sett_circ_pol_RPV call.
            spess = 1
            color_b = -1

            p_sett_circ_pol_RPV(px, py, raggio_sett, spess, color_a, color_b)
            Dim col_a As Color = Nothing
            col_a = color_a
            Dim pennello As New SolidBrush(col_a)
            Dim x_ell As Integer
            Dim y_ell As Integer
            ' The ellipse diameter is 0.8 times the radius, and Abs keeps it positive when raggio
            ' or Scale is negative; only the vertical diameter also takes RPV. For example, raggio
            ' = 10, Scale = 2 and RPV = 1 give a 16×16 ellipse centred on the scaled centre.
            Dim larg_ell As Integer = Math.Abs(raggio * 0.8 * Scale)
            Dim alt_ell As Integer = Math.Abs(raggio * 0.8 * Scale * RPV)
            x_ell = cx * Scale - larg_ell / 2
            y_ell = cy * Scale * RPV - alt_ell / 2
            graph.FillEllipse(pennello, x_ell, y_ell, larg_ell, alt_ell)
            pennello.Dispose()

        End If

        penna.Dispose()
        graph.Dispose()
    End Sub
    ''' <summary>
    ''' This routine uses the same vertex layout and outline as p_pol_reg4, but it leaves the
    ''' POL_REG_* fields and the fill untouched.
    ''' </summary>
    Public Sub p_pol_reg_vuoto(cx, cy, color_b, color_a, spess, raggio, n_lati, orient)

        Dim griglia = MainForm.SourceControl

        Dim px As Object
        Dim py As Object
        ReDim px(n_lati - 1)
        ReDim py(n_lati - 1)

        Dim passo As Object = (2 * pigreco) / n_lati
        Dim fi As Object

        For LoopIndex = 0 To n_lati - 1
            fi = (passo * LoopIndex + (pigreco / 2 - pigreco / n_lati)) + (pigreco / 180) * orient
            px(LoopIndex) = Math.Cos(fi) * raggio + cx
            py(LoopIndex) = Math.Sin(fi) * raggio + cy
        Next LoopIndex

        Dim graph As Graphics

        graph = MainForm.SourceControl.CreateGraphics

        Dim col_b As Color = Nothing
        col_b = color_b

        Dim penna As New Pen(col_b, spess)

        Dim xi, yi As Integer
        Dim xf, yf As Integer
        For LoopIndex = 0 To UBound(px) - 1
            xi = Math.Ceiling(px(LoopIndex) * Scale)
            yi = Math.Ceiling(py(LoopIndex) * Scale * RPV)
            xf = Math.Ceiling(px(LoopIndex + 1) * Scale)
            yf = Math.Ceiling(py(LoopIndex + 1) * Scale * RPV)
            graph.DrawLine(penna, xi, yi, xf, yf)
        Next LoopIndex

        xi = Math.Ceiling(px(UBound(px)) * Scale)
        yi = Math.Ceiling(py(UBound(py)) * Scale * RPV)
        xf = Math.Ceiling(px(0) * Scale)
        yf = Math.Ceiling(py(0) * Scale * RPV)

        graph.DrawLine(penna, xi, yi, xf, yf)

        penna.Dispose()
        graph.Dispose()
    End Sub
    ''' <summary>
    ''' The polyline joins x(i),y(i) to x(i+1),y(i+1) and is never closed. Both axes use Scale
    ''' without RPV, and with a single point nothing is drawn.
    ''' </summary>
    Public Sub p_linea_spezz(x, y, colore, spess)
        Dim graph As Graphics
        graph = MainForm.SourceControl.CreateGraphics

        Dim col_b As Color = Nothing
        col_b = colore
        Dim penna As New Pen(col_b, spess)

        Dim xi, yi As Integer
        Dim xf, yf As Integer

        For LoopIndex = 0 To UBound(x) - 1
            xi = Math.Ceiling(x(LoopIndex) * Scale)
            yi = Math.Ceiling(y(LoopIndex) * Scale)
            xf = Math.Ceiling(x(LoopIndex + 1) * Scale)
            yf = Math.Ceiling(y(LoopIndex + 1) * Scale)
            graph.DrawLine(penna, xi, yi, xf, yf)
        Next LoopIndex

        penna.Dispose()
        graph.Dispose()
    End Sub
    ''' <summary>
    ''' This works like p_linea_spezz, except that y is scaled by FontScale instead of Scale.
    ''' </summary>
    Public Sub p_linea_spezz_2(x, y, colore, spess)
        Dim graph As Graphics
        graph = MainForm.SourceControl.CreateGraphics

        Dim col_b As Color = Nothing
        col_b = colore
        Dim penna As New Pen(col_b, spess)

        Dim xi, yi As Integer
        Dim xf, yf As Integer

        For LoopIndex = 0 To UBound(x) - 1
            xi = Math.Ceiling(x(LoopIndex) * Scale)
            yi = Math.Ceiling(y(LoopIndex) * FontScale)
            xf = Math.Ceiling(x(LoopIndex + 1) * Scale)
            yf = Math.Ceiling(y(LoopIndex + 1) * FontScale)
            graph.DrawLine(penna, xi, yi, xf, yf)
        Next LoopIndex

        penna.Dispose()
        graph.Dispose()
    End Sub

End Module
