''' <summary>
''' Lays out grids of cells by turning a position, column and row count, cell size and colours into
''' a grid origin and one-element arrays, then handing them to a builder. Text and label grids use
''' cell size minus one. Image grids use cell size plus one, then set the visibility of the
''' resulting pt controls.
''' </summary>
Module prep_tab

    Sub p_tab_l2(x, y, col, rig, larg, alt, colore, dati, color_d, font)
        Dim x1 = x
        Dim y1 = y
        Dim largh = {larg}
        Dim altz = {alt}
        Dim posx, posy, defcol, backcol
        ' The size is reduced by one, multiplied by Scale, truncated, then divided back. With a
        ' width of 10 and Scale of 1.5 this gives Int(13.5) / 1.5 = 13 / 1.5, about 8.67.
        posx = Game.calc_posx(x1, Int((largh(0) - 1) * Scale) / Scale, rig, col)
        posy = Game.calc_posy(y1, Int((altz(0) - 1) * Scale) / Scale, rig, col)
        Dim colsp
        colsp = dati
        Dim font1 = font

        ' Fixed margins of 2 horizontally and 1 vertically are passed to p_l2 as one-element
        ' arrays.
        Dim margx = {2}
        Dim margy = {1}

        defcol = {colore}
        backcol = {color_d}

        prep_la.p_l2(altz, largh, colsp, posx, posy, font1, margx, margy, defcol, backcol)

    End Sub

    Sub p_tab_t4_vecchia(x, y, col, rig, larg, alt, color, dati, color_d, car, font, grass)

    End Sub

    Sub p_tab_t4(x, y, col, rig, larg, alt, colore, dati, color_d, font)
        Dim x1 = x
        Dim y1 = y
        Dim largh = {larg}
        Dim altz = {alt}
        Dim posx, posy, defcol, backcol
        posx = Game.calc_posx(x1, Int((largh(0) - 1) * Scale) / Scale, rig, col)
        posy = Game.calc_posy(y1, Int((altz(0) - 1) * Scale) / Scale, rig, col)
        Dim colsp
        colsp = dati
        Dim font1 = font

        Dim margx = {2}
        Dim margy = {1}

        defcol = {colore}
        backcol = {color_d}

        prep_tx.p_t4(altz, largh, colsp, posx, posy, defcol, backcol, font1)

    End Sub


    Sub p_tab_im(x, y, col, rig, larg, alt, imm, bordo, vis)
        Dim indx
        Dim border = {bordo}
        Dim start = {1}
        Dim largh = {larg}
        Dim altz = {alt}
        Dim xx = x
        Dim yy = y
        Dim posx, posy
        ' The size is increased by one here, unlike the text grids, so the origin is computed from
        ' a slightly larger cell.
        posx = Game.calc_posx(xx, Int((largh(0) + 1) * Scale) / Scale, rig, col)
        posy = Game.calc_posy(yy, Int((altz(0) + 1) * Scale) / Scale, rig, col)
        Dim maggz = {imm}
        prep_imm.p_im(altz, largh, posx, posy, maggz, start, border)
        ' One pt control is set per cell, col times rig in all, offset by indx, and each is
        ' disabled whatever vis is.
        For LoopIndex = 1 + indx To (col * rig) + indx
            pt(LoopIndex).Visible = vis
            pt(LoopIndex).Enabled = False
        Next

    End Sub


End Module
