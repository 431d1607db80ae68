' Draws onto the main form's source control. p_sett_circ2_bmp turns three points into a start
' angle and a sweep around the middle point, then hands them to p_sett_circ_bmp. The three
' polyline routines draw a closed outline: one segment per consecutive pair of points, plus a
' segment from the last point back to the first. They differ only in how coordinates are scaled:
' by Scale, by FontScale, or by FontScale with y also multiplied by RPV.
Partial Module prep_disegno


    Public Sub p_sett_circ2_bmp(ByVal x1, ByVal x2, ByVal x3, ByVal y1, ByVal y2, ByVal y3, raggio, spess, color_a, color_b)
        Dim ia, fa
        ' Both angles use the middle point (x2, y2) as the second coordinate pair, so each angle
        ' is taken around the same centre.
        fa = calc_ang_ass_nuova(x1, x2, y1, y2)
        ia = calc_ang_ass_nuova(x3, x2, y3, y2)
        Dim amp
        amp = fa - ia
        ' The sweep is kept in (0, 360]. For example, fa=30 and ia=90 give -60, which becomes 300.
        ' Equal angles give 360, a full circle.
        If amp <= 0 Then amp = 360 + amp
        ' Only one 360 is added, so a start angle at or below -360 would stay non-positive.
        If ia <= 0 Then ia = 360 + ia
        If fa <= 0 Then fa = 360 + fa
        p_sett_circ_bmp(x2, y2, raggio, spess, color_a, color_b, ia, amp)
    End Sub

    Public Sub DrawPolyline(ByVal x, ByVal y, color_a, color_b, spess)
        Dim grafico = MainForm.SourceControl.CreateGraphics
        Dim xa, ya, xb, yb As Integer
        Dim penna As Pen, colore_c As New Color
        colore_c = color_b
        penna = New Pen(Color.Black, spess)
        ' With UBound n, this loop draws n segments, from point i to point i+1.
        For LoopIndex = 0 To UBound(x) - 1
            ' Ceiling rounds up. For example, 1.2 with Scale 2 gives 2.4, which becomes pixel 3.
            xa = Math.Ceiling(x(LoopIndex) * Scale)
            ya = Math.Ceiling(y(LoopIndex) * Scale)
            xb = Math.Ceiling(x(LoopIndex + 1) * Scale)
            yb = Math.Ceiling(y(LoopIndex + 1) * Scale)
            grafico.DrawLine(penna, xa, ya, xb, yb)
        Next
        ' This is the closing edge. A one-point array skips the loop and draws only this
        ' zero-length line.
        xa = Math.Ceiling(x(UBound(x)) * Scale)
        ya = Math.Ceiling(y(UBound(y)) * Scale)
        xb = Math.Ceiling(x(0) * Scale)
        yb = Math.Ceiling(y(0) * Scale)
        grafico.DrawLine(penna, xa, ya, xb, yb)
        ' Output drawn through CreateGraphics is not kept when the control repaints.
        penna.Dispose()
        grafico.Dispose()
    End Sub
    Public Sub DrawPolylineColor(ByVal x, ByVal y, colore, spess)
        Dim grafico = MainForm.SourceControl.CreateGraphics
        Dim xa, ya, xb, yb As Integer
        Dim penna As Pen, colore_c As New Color
        colore_c = colore
        penna = New Pen(colore_c, spess)
        For LoopIndex = 0 To UBound(x) - 1
            xa = Math.Ceiling(x(LoopIndex) * FontScale)
            ya = Math.Ceiling(y(LoopIndex) * FontScale)
            xb = Math.Ceiling(x(LoopIndex + 1) * FontScale)
            yb = Math.Ceiling(y(LoopIndex + 1) * FontScale)
            grafico.DrawLine(penna, xa, ya, xb, yb)
        Next
        xa = Math.Ceiling(x(UBound(x)) * FontScale)
        ya = Math.Ceiling(y(UBound(y)) * FontScale)
        xb = Math.Ceiling(x(0) * FontScale)
        yb = Math.Ceiling(y(0) * FontScale)
        grafico.DrawLine(penna, xa, ya, xb, yb)
        penna.Dispose()
        grafico.Dispose()
    End Sub
    Public Sub DrawPolylineWithRpv(ByVal x, ByVal y, colore, spess)
        Dim grafico = MainForm.SourceControl.CreateGraphics
        Dim xa, ya, xb, yb As Integer
        Dim penna As Pen, colore_c As New Color
        colore_c = colore
        penna = New Pen(colore_c, spess)
        For LoopIndex = 0 To UBound(x) - 1
            xa = Math.Ceiling(x(LoopIndex) * FontScale)
            ' Only y is multiplied by RPV, so the vertical stretch is independent of x.
            ya = Math.Ceiling((y(LoopIndex) * FontScale) * RPV)
            xb = Math.Ceiling(x(LoopIndex + 1) * FontScale)
            yb = Math.Ceiling((y(LoopIndex + 1) * FontScale) * RPV)
            grafico.DrawLine(penna, xa, ya, xb, yb)
        Next
        xa = Math.Ceiling(x(UBound(x)) * FontScale)
        ya = Math.Ceiling((y(UBound(y)) * FontScale) * RPV)
        xb = Math.Ceiling(x(0) * FontScale)
        yb = Math.Ceiling((y(0) * FontScale) * RPV)
        grafico.DrawLine(penna, xa, ya, xb, yb)
        penna.Dispose()
        grafico.Dispose()
    End Sub
End Module
