' Prepares rectangles through the prep_la routines and draws line grids straight onto the form.
' The two rectangle subs pass one-element arrays of size, position, font and colour to prep_la.
' p_reticolo draws a grid on MainForm.SourceControl. p_reticolo2 first stores its arguments in the
' shared RETICOLO_ values, then draws the same kind of grid on MainForm itself. Grid rows grow
' upward from y, and every coordinate is multiplied by a scale factor before drawing.
Partial Module prep_disegno
    Public Sub prep_rettangolo_con_reticolo(ByVal x, ByVal y, ByVal dist_ret, ByVal larg, ByVal alt, ByVal colore)
        ' Positions come from Game.calc_posx and calc_posy with a step of dist_ret - 1.
        prep_la.p_l3({dist_ret}, {dist_ret}, {""}, Game.calc_posx(x, dist_ret - 1, alt, larg), Game.calc_posy(y, dist_ret - 1, alt, larg), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {1}, {colore}, {colore}) '03/03/2024
        ' Draws the black frame 2 units above and left of x, y; with dist_ret 20 and alt 3 its
        ' height is 60 + 4 - 2 = 62.
        prep_la.p_l2({(dist_ret * alt) + 4 - (alt - 1)}, {(dist_ret * larg) + 4 - (larg - 1)}, {""}, {x - 2}, {y - 2}, {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {1}, {Color.Black}, {Color.Black}) '16/03/2022
    End Sub
    Public Sub prep_rettangolo_colorato(ByVal x, ByVal y, ByVal larg, ByVal alt, ByVal colore) '08/04/2024
        prep_la.p_l({alt}, {larg}, {""}, {x}, {y}, {colore}, {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {1}, {1}, {colore})
    End Sub

    Public Sub p_reticolo(ByVal x, ByVal y, ByVal larg_c, ByVal alt_c, ByVal rig_ret, ByVal col_ret, ByVal rig, ByVal col, ByVal color_a, ByVal spess)
        Dim g As Object = MainForm.SourceControl.CreateGraphics() '07/04/2024
        Dim px1, py1, px2, py2, larg_t, alt_t
        Dim color1 As New Color
        color1 = color_a
        Dim penna As New Pen(color1, spess)
        ' Each horizontal line spans col_ret cells of width larg_c.
        larg_t = larg_c * col_ret
        ' Draws rig_ret + 1 lines going upward; with y 100, alt_c 10 and rig_ret 2 they fall at y
        ' 100, 90 and 80.
        For LoopIndex = 0 To rig_ret
            px1 = x
            py1 = y - alt_c * LoopIndex
            px2 = x + larg_t
            py2 = y - alt_c * LoopIndex
            ' Coordinates are scaled by FontScale and rounded to integers by CInt.
            g.DrawLine(penna, CInt(px1 * FontScale), CInt(py1 * FontScale), CInt(px2 * FontScale), CInt(py2 * FontScale))
        Next
        alt_t = alt_c * rig_ret
        ' Draws col_ret + 1 vertical lines, each from y up to y - alt_c * rig_ret.
        For LoopIndex = 0 To col_ret
            px1 = x + (larg_c * LoopIndex)
            py1 = y
            px2 = x + (larg_c * LoopIndex)
            py2 = y - alt_t
            g.DrawLine(penna, CInt(px1 * FontScale), CInt(py1 * FontScale), CInt(px2 * FontScale), CInt(py2 * FontScale))
        Next
        penna.Dispose()
        g.Dispose()
    End Sub

    Public Sub p_reticolo2(ByVal x, ByVal y, ByVal larg_c, ByVal alt_c, ByVal rig_ret, ByVal col_ret, ByVal color_ret, ByVal spess)
        RETICOLO_X = x
        RETICOLO_Y = y
        RETICOLO_LARG_C = larg_c
        RETICOLO_ALT_C = alt_c
        RETICOLO_RIG = rig_ret
        RETICOLO_COL = col_ret
        RETICOLO_COLOR = color_ret
        RETICOLO_SPESS = spess

        Dim g As Object = MainForm.CreateGraphics() '07/04/2024
        Dim px1, py1, px2, py2, larg_t, alt_t
        Dim color1 As New Color


        color1 = color_ret
        larg_t = larg_c * col_ret
        Dim penna As New Pen(color1, spess)
        For LoopIndex = 0 To rig_ret
            px1 = x
            py1 = y - alt_c * LoopIndex
            px2 = x + larg_t
            py2 = y - alt_c * LoopIndex
            ' Here x is scaled by Scale while y still uses FontScale.
            g.DrawLine(penna, CInt(px1 * Scale), CInt(py1 * FontScale), CInt(px2 * Scale), CInt(py2 * FontScale))
        Next
        alt_t = alt_c * rig_ret
        For LoopIndex = 0 To col_ret
            px1 = x + (larg_c * LoopIndex)
            py1 = y
            px2 = x + (larg_c * LoopIndex)
            py2 = y - alt_t
            g.DrawLine(penna, CInt(px1 * Scale), CInt(py1 * FontScale), CInt(px2 * Scale), CInt(py2 * FontScale))
        Next
        penna.Dispose()
        g.Dispose()
    End Sub

End Module
