' Draws filled points, per-vertex calls and text onto the main form's drawing surfaces, scaling
' model coordinates by the shared Scale, FontScale and RPV values. p_foglio_dis_6 and
' p_foglio_dis_6_prova only forward their arguments to p_p and p_p_prova. The polygon routines
' turn a closed polygon into overlapping triples of consecutive vertices and pass each triple to
' p_sett_circ2 or p_sett_circ2_bmp. The text and point routines open a Graphics with
' CreateGraphics, draw, and dispose it. Anything drawn this way is not retained, so a later
' repaint of the control erases it.
Partial Module prep_disegno

    Sub p_foglio_dis_6(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal back_c, ByVal bordo)
        Call p_p(alt, larg, x, y, back_c, bordo)
    End Sub
    Sub p_foglio_dis_6_prova(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal back_c, ByVal bordo)
        Call p_p_prova(alt, larg, x, y, back_c, bordo)
    End Sub
    Sub p_punti_5(ByVal x, ByVal y, ByVal spess, ByVal fore_c)
        Dim pennello As System.Drawing.SolidBrush
        Dim pic As Object = MainForm.SourceControl
        ' Refresh forces an immediate repaint, which wipes anything drawn earlier through
        ' CreateGraphics, so only what the control's own painting restores survives alongside
        ' these points.
        pic.refresh()
        Dim graph As Object = pic.CreateGraphics
        pennello = New System.Drawing.SolidBrush(CType(fore_c, System.Drawing.Color))
        For LoopIndex = 0 To UBound(x)
            ' Each scaled point is the top-left corner of a spess-by-spess ellipse, not its
            ' centre; with FontScale 2 the point (10, 5) gives a circle whose bounding box starts
            ' at (20, 10).
            graph.FillEllipse(pennello, CInt(x(LoopIndex) * FontScale), CInt(y(LoopIndex) * FontScale), spess, spess)
        Next
        pennello.Dispose()
        graph.Dispose()
    End Sub
    Sub p_sett_circ_pol(ByVal x, ByVal y, ByVal raggio, ByVal spess, ByVal color_a, ByVal color_b)
        ' Two extra slots let the first two vertices be appended after the last, so every vertex
        ' can take its next two neighbours without wrapping indexes; x must have at least two
        ' elements because x(1) is read, and y must match x in length.
        Dim xv(UBound(x) + 2)
        Dim yv(UBound(y) + 2)

        Dim x1, x2, x3, y1, y2, y3

        For LoopIndex = 0 To UBound(x)
            xv(LoopIndex) = x(LoopIndex)
            yv(LoopIndex) = y(LoopIndex)
        Next
        xv(UBound(x) + 1) = x(0)
        xv(UBound(x) + 2) = x(1)
        yv(UBound(y) + 1) = y(0)
        yv(UBound(y) + 2) = y(1)


        ' With four vertices xv holds p0,p1,p2,p3,p0,p1, and the loop yields the triples
        ' (p0,p1,p2), (p1,p2,p3), (p2,p3,p0) and (p3,p0,p1), one per vertex, treating the polygon
        ' as closed.
        For LoopIndex = 0 To UBound(x)
            x1 = xv(LoopIndex) * Scale
            x2 = xv(LoopIndex + 1) * Scale
            x3 = xv(LoopIndex + 2) * Scale
            y1 = yv(LoopIndex) * Scale
            y2 = yv(LoopIndex + 1) * Scale
            y3 = yv(LoopIndex + 2) * Scale
            p_sett_circ2(x1, x2, x3, y1, y2, y3, raggio, spess, color_a, color_b)
        Next


    End Sub

    Sub p_sett_circ_pol_RPV(ByVal x, ByVal y, ByVal raggio, ByVal spess, ByVal color_a, ByVal color_b)
        Dim xv(UBound(x) + 2)
        Dim yv(UBound(y) + 2)

        Dim x1, x2, x3, y1, y2, y3

        For LoopIndex = 0 To UBound(x)
            xv(LoopIndex) = x(LoopIndex)
            yv(LoopIndex) = y(LoopIndex)
        Next
        xv(UBound(x) + 1) = x(0)
        xv(UBound(x) + 2) = x(1)
        yv(UBound(y) + 1) = y(0)
        yv(UBound(y) + 2) = y(1)


        For LoopIndex = 0 To UBound(x)
            x1 = xv(LoopIndex) * Scale
            x2 = xv(LoopIndex + 1) * Scale
            x3 = xv(LoopIndex + 2) * Scale
            ' Same as p_sett_circ_pol except that y values are also multiplied by RPV, so the
            ' vertical axis is scaled independently of x.
            y1 = yv(LoopIndex) * Scale * RPV
            y2 = yv(LoopIndex + 1) * Scale * RPV
            y3 = yv(LoopIndex + 2) * Scale * RPV
            p_sett_circ2(x1, x2, x3, y1, y2, y3, raggio, spess, color_a, color_b)
        Next


    End Sub

    Sub p_sett_circ_pol_RPV_bmp(ByVal x, ByVal y, ByVal raggio, ByVal spess, ByVal color_a, ByVal color_b)
        Dim xv(UBound(x) + 2)
        Dim yv(UBound(y) + 2)

        Dim x1, x2, x3, y1, y2, y3

        For LoopIndex = 0 To UBound(x)
            xv(LoopIndex) = x(LoopIndex)
            yv(LoopIndex) = y(LoopIndex)
        Next
        xv(UBound(x) + 1) = x(0)
        xv(UBound(x) + 2) = x(1)
        yv(UBound(y) + 1) = y(0)
        yv(UBound(y) + 2) = y(1)


        For LoopIndex = 0 To UBound(x)
            x1 = xv(LoopIndex) * Scale
            x2 = xv(LoopIndex + 1) * Scale
            x3 = xv(LoopIndex + 2) * Scale
            y1 = yv(LoopIndex) * Scale * RPV
            y2 = yv(LoopIndex + 1) * Scale * RPV
            y3 = yv(LoopIndex + 2) * Scale * RPV
            ' Only the target routine differs from p_sett_circ_pol_RPV: each triple goes to
            ' p_sett_circ2_bmp.
            p_sett_circ2_bmp(x1, x2, x3, y1, y2, y3, raggio, spess, color_a, color_b)
        Next


    End Sub

    Sub p_testo_7( _
                  ByVal x, _
                  ByVal y, _
                  ByVal dati, _
                  ByVal car, _
                  ByVal colore, _
                  ByVal font)
        ' The arguments are reordered, with car and colore moved after font, to match p_testo_1's
        ' order of text, font code, size and brush.
        Call p_testo_1(x, y, dati, font, car, colore)
    End Sub

    ' car altezza caratteri;
    ' Brushes_c: colore caratteri


    '----------------------------------
    Sub p_testo_1( _
                  ByVal x, _
                  ByVal y, _
                  ByVal testo, _
                  ByVal font, _
                  ByVal car, _
                  ByVal Brushes_c)

        Dim fon$ = "arial"
        ' Font code 1 picks Arial, 2 picks Times New Roman, and any other value keeps the
        ' lowercase "arial" default; the font is always bold, with a size of car points.
        If font = 1 Then fon = "Arial"
        If font = 2 Then fon = "Times New Roman"
        Dim graph As Graphics
        Dim fnt As New System.Drawing.Font(fon, CSng(car), FontStyle.Bold)
        Dim xr, yr As Single
        graph = MainForm.SourceControl.CreateGraphics
        ' CInt rounds the scaled position to whole pixels before it is stored as a Single; x = 3.3
        ' with FontScale 1.5 gives 4.95, which draws at 5.
        xr = CInt(x * FontScale)
        yr = CInt(y * FontScale)
        ' Brushes_c must already be a Brush, not a Color, or the CType conversion fails.
        graph.DrawString(CStr(testo), fnt, CType(Brushes_c, Brush), xr, yr)
        fnt.Dispose()
        graph.Dispose()

    End Sub
    Sub p_testo2_7( _
                  ByVal x, _
                  ByVal y, _
                  ByVal dati, _
                  ByVal font, _
                  ByVal Brushes_c)
        ' Unlike p_testo3_7, this draws on MainForm itself and scales x by Scale but y by
        ' FontScale.
        Dim graph As Graphics = MainForm.CreateGraphics
        Dim tes$ = ""
        Dim fo, col
        ' A one-element dati, font or Brushes_c array is reused for every position, while a longer
        ' one is indexed alongside x and needs at least as many elements; dati = {"A"} with three
        ' x values draws "A" three times.
        For LoopIndex = 0 To UBound(x)
            ' dati
            If UBound(dati) = 0 Then tes = dati(0)
            If UBound(dati) > 0 Then tes = dati(LoopIndex)
            ' font
            If UBound(font) = 0 Then fo = font(0)
            If UBound(font) > 0 Then fo = font(LoopIndex)
            ' colore
            If UBound(Brushes_c) = 0 Then col = Brushes_c(0)
            If UBound(Brushes_c) > 0 Then col = Brushes_c(LoopIndex)

            graph.DrawString(tes, fo, col, x(LoopIndex) * Scale, y(LoopIndex) * FontScale)

        Next
        graph.Dispose()
    End Sub
    Sub p_testo3_7( _
                 ByVal x, _
                 ByVal y, _
                 ByVal dati, _
                 ByVal font, _
                 ByVal Brushes_c)
        ' Uses the same per-element selection as p_testo2_7, but draws on SourceControl with both
        ' coordinates scaled by FontScale.
        Dim graph As Graphics = MainForm.SourceControl.CreateGraphics
        Dim tes$ = ""
        Dim fo, col
        For LoopIndex = 0 To UBound(x)
            ' dati
            If UBound(dati) = 0 Then tes = dati(0)
            If UBound(dati) > 0 Then tes = dati(LoopIndex)
            ' font
            If UBound(font) = 0 Then fo = font(0)
            If UBound(font) > 0 Then fo = font(LoopIndex)
            ' colore
            If UBound(Brushes_c) = 0 Then col = Brushes_c(0)
            If UBound(Brushes_c) > 0 Then col = Brushes_c(LoopIndex)

            graph.DrawString(tes, fo, col, x(LoopIndex) * FontScale, y(LoopIndex) * FontScale)

        Next
        graph.Dispose()
    End Sub

End Module
