' Draws a numbered grid onto a fresh bitmap shown in the main form's image control, and plots
' polylines and dots straight onto the form in that grid's units. The two grid routines store
' origin, cell size, counts, colour and pen width in the shared RETICOLO_ fields. The line and dot
' routines read origin and cell size back from those fields, so a grid routine must run first or
' they use stale values. Grid y grows upward: row k lies alt_c*k above the origin. Horizontal
' values are multiplied by Scale and vertical ones by FontScale before drawing.
Partial Module prep_disegno

    Sub p_reticolo4_bmp(x, y, larg_c, alt_c, rig_ret, col_ret, color_ret, color_a, car, Optional spess = 1)
        RETICOLO_X = x
        RETICOLO_Y = y
        RETICOLO_LARG_C = larg_c
        RETICOLO_ALT_C = alt_c
        RETICOLO_RIG = rig_ret
        RETICOLO_COL = col_ret
        RETICOLO_COLOR = color_ret
        RETICOLO_COLOR_NUMERI = color_a
        RETICOLO_CAR = car   'dimensione caratteri vecchia gestione VB
        RETICOLO_SPESS = spess

        ' The old bitmap is disposed only after the control holds the new one, so the control
        ' never shows a freed image; each call starts from a blank bitmap the control's size.
        Dim old_bmp As Bitmap = MIA_BITMAP
        MIA_BITMAP = New Bitmap(MainForm.SourceControl.Width, MainForm.SourceControl.Height)
        Dim larg_t, alt_t, alt_testo
        Dim x1, y1, x2, y2
        Using gr As Graphics = Graphics.FromImage(MIA_BITMAP)
            Dim color_r As New Color, myPen As Pen
            color_r = color_ret
            larg_t = larg_c * col_ret
            myPen = New Pen(color_r, spess)
            ' rig_ret rows need rig_ret+1 lines, hence 0 to rig_ret inclusive; e.g. y=300,
            ' alt_c=20, rig_ret=3 gives lines at 300, 280, 260 and 240, each larg_c*col_ret long.
            For LoopIndex = 0 To rig_ret
                x1 = x
                y1 = y - alt_c * LoopIndex
                x2 = x + larg_t
                y2 = y - alt_c * LoopIndex
                gr.DrawLine(myPen, CInt(x1 * Scale), CInt(y1 * FontScale), CInt(x2 * Scale), CInt(y2 * FontScale))
            Next
            alt_t = alt_c * rig_ret
            ' The col_ret+1 vertical lines each run from the origin up by alt_c*rig_ret.
            For LoopIndex = 0 To col_ret
                x1 = x + larg_c * LoopIndex
                y1 = y
                x2 = x + larg_c * LoopIndex
                y2 = y - alt_t
                gr.DrawLine(myPen, CInt(x1 * Scale), CInt(y1 * FontScale), CInt(x2 * Scale), CInt(y2 * FontScale))
            Next
            myPen.Dispose()
        End Using
        MainForm.SourceControl.Image = MIA_BITMAP
        If old_bmp IsNot Nothing Then old_bmp.Dispose()
        'dopo che ho disegnato le linee vado a mettere i nomi delle colonne
        Dim mio_font As New Font("Arial", car * FontScale, FontStyle.Bold)
        Dim larg_etichette(0 To col_ret)
        Dim etichette(0 To col_ret)
        For LoopIndex = 0 To UBound(etichette)
            etichette(LoopIndex) = CStr(LoopIndex)
        Next
        For LoopIndex = 0 To UBound(larg_etichette)
            larg_etichette(LoopIndex) = TextRenderer.MeasureText(etichette(LoopIndex), mio_font).Width
        Next
        ' One sample string's height serves as the text height for centring every row label.
        alt_testo = TextRenderer.MeasureText("ciao", mio_font).Height
        Dim pos_x(0 To col_ret), pos_y(0 To col_ret)
        For LoopIndex = 0 To UBound(pos_x)
            ' Pixel widths are divided by Scale to return to grid units; e.g. x=50, larg_c=40,
            ' label 10 px wide, Scale 2 gives 50+40k-2.5, centring number k on column line k.
            pos_x(LoopIndex) = (x + larg_c * LoopIndex) - ((larg_etichette(LoopIndex) / 2) / Scale)
        Next
        For LoopIndex = 0 To UBound(pos_y)
            pos_y(LoopIndex) = y
        Next
        p_testo3_8_bmp(pos_x, pos_y, etichette, {mio_font}, {color_a})

        ' The row labels are the row numbers, each measured on its own.
        Dim pos_x2(0 To rig_ret), pos_y2(0 To rig_ret), t_r(0 To rig_ret)
        For LoopIndex = 0 To UBound(pos_x2)
            t_r(LoopIndex) = CStr(LoopIndex)
            ' Each row number ends flush at the grid's left edge.
            pos_x2(LoopIndex) = x - (TextRenderer.MeasureText(t_r(LoopIndex), mio_font).Width / Scale)
        Next
        For LoopIndex = 0 To UBound(pos_y2)
            ' Half the text height, in unscaled units, is subtracted so each label sits centred on
            ' its row line.
            pos_y2(LoopIndex) = (y - alt_c * LoopIndex) - (alt_testo / 2 / FontScale)
        Next
        p_testo3_8_bmp(pos_x2, pos_y2, t_r, {mio_font}, {color_a})
        mio_font.Dispose()
    End Sub

    ''' <summary>
    ''' Same grid without labels; RETICOLO_COLOR_NUMERI and RETICOLO_CAR keep their earlier values.
    ''' </summary>
    Sub p_reticolo_bmp(x, y, larg_c, alt_c, rig_ret, col_ret, color_ret, spess)
        RETICOLO_X = x
        RETICOLO_Y = y
        RETICOLO_LARG_C = larg_c
        RETICOLO_ALT_C = alt_c
        RETICOLO_RIG = rig_ret
        RETICOLO_COL = col_ret
        RETICOLO_COLOR = color_ret
        RETICOLO_SPESS = spess

        Dim old_bmp As Bitmap = MIA_BITMAP
        MIA_BITMAP = New Bitmap(MainForm.SourceControl.Width, MainForm.SourceControl.Height)
        Dim larg_t, alt_t
        Dim x1, y1, x2, y2
        Using gr As Graphics = Graphics.FromImage(MIA_BITMAP)
            Dim color_r As New Color, myPen As Pen
            color_r = color_ret
            larg_t = larg_c * col_ret
            myPen = New Pen(color_r, spess)
            For LoopIndex = 0 To rig_ret
                x1 = x
                y1 = y - alt_c * LoopIndex
                x2 = x + larg_t
                y2 = y - alt_c * LoopIndex
                gr.DrawLine(myPen, CInt(x1 * Scale), CInt(y1 * FontScale), CInt(x2 * Scale), CInt(y2 * FontScale))
            Next
            alt_t = alt_c * rig_ret
            For LoopIndex = 0 To col_ret
                x1 = x + larg_c * LoopIndex
                y1 = y
                x2 = x + larg_c * LoopIndex
                y2 = y - alt_t
                gr.DrawLine(myPen, CInt(x1 * Scale), CInt(y1 * FontScale), CInt(x2 * Scale), CInt(y2 * FontScale))
            Next
            myPen.Dispose()
        End Using
        MainForm.SourceControl.Image = MIA_BITMAP
        If old_bmp IsNot Nothing Then old_bmp.Dispose()
    End Sub

    Sub p_linea_spezz_ret(x, y, color_a, spess)
        With MainForm
            Dim larg = RETICOLO_LARG_C, alt = RETICOLO_ALT_C
            Dim x0 = RETICOLO_X, y0 = RETICOLO_Y
            ' Drawing goes on the form surface, not on MIA_BITMAP, so it is lost when the form
            ' repaints.
            Dim gr = MainForm.CreateGraphics
            ' Arrays are reference types, so pos_x and pos_y are the caller's x and y arrays and
            ' the loop overwrites them with form coordinates.
            Dim pos_x = x, pos_y = y
            For LoopIndex = 0 To UBound(x)
                ' E.g. RETICOLO_X=50, larg=40, x=2.5 gives 150; RETICOLO_Y=300, alt=20, y=1 gives
                ' 280.
                pos_x(LoopIndex) = x0 + (x(LoopIndex) * larg)
                pos_y(LoopIndex) = y0 - (y(LoopIndex) * alt)
            Next
            Dim color_r As New Color
            color_r = color_a
            Dim myPen As New Pen(color_r, spess)
            ' Consecutive points are joined, so n points give n-1 segments and one point draws
            ' nothing.
            For LoopIndex = 0 To UBound(x) - 1
                Dim x1 = CInt(pos_x(LoopIndex) * Scale)
                Dim y1 = CInt(pos_y(LoopIndex) * FontScale)
                Dim x2 = CInt(pos_x(LoopIndex + 1) * Scale)
                Dim y2 = CInt(pos_y(LoopIndex + 1) * FontScale)
                gr.DrawLine(myPen, x1, y1, x2, y2)
            Next
            myPen.Dispose()
            gr.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Has no body, so a call draws nothing.
    ''' </summary>
    Sub p_punti_ret_vecchia(x, y, spess, color, autoredr)
    End Sub
    Sub p_punti_ret(x, y, spess, color_a)
        'aperto il 22-11-18 perchè ho tolto x-x-spess/2 e y-y+spess/2 dando strani valori alle ellissi colorate
        With MainForm
            Dim gr = MainForm.CreateGraphics
            Dim larg = RETICOLO_LARG_C, alt = RETICOLO_ALT_C
            Dim x0 = RETICOLO_X, y0 = RETICOLO_Y
            Dim pos_x = x, pos_y = y
            For LoopIndex = 0 To UBound(x)
                ' Each dot's corner is moved back by spess/4 on both axes in grid units, again
                ' overwriting the caller's arrays.
                pos_x(LoopIndex) = x0 + x(LoopIndex) * larg - spess / 4
                pos_y(LoopIndex) = y0 - y(LoopIndex) * alt - spess / 4
            Next
            Dim pennello As New SolidBrush(color_a)
            For LoopIndex = 0 To UBound(x)
                ' Width and height are spess pixels with no scaling, so dot size does not change
                ' with Scale or FontScale.
                gr.FillEllipse(pennello, CInt((pos_x(LoopIndex)) * Scale), CInt((pos_y(LoopIndex)) * FontScale), spess, spess)
            Next
            pennello.Dispose()
            gr.Dispose()
        End With
    End Sub
End Module
