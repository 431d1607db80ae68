' Draws a numbered grid straight onto a form surface and remembers its parameters in the
' module-level RETICOLO_* fields. Each routine first draws rig_ret+1 horizontal and col_ret+1
' vertical lines, with the grid growing upward from the bottom-left corner (x, y). It then builds
' parallel arrays of positions and number strings for the column and row labels. These arrays go
' to a text routine, p_testo2_7 or p_testo3_8, with a single font and color. The two routines
' differ in drawing surface, text routine and how many parameters they store.
Partial Module prep_disegno
    'riveduto ridotto 1 ho tolto le etichette
    Public Sub p_reticolo3(ByVal x, ByVal y, ByVal larg_c, ByVal alt_c, ByVal rig_ret, ByVal col_ret, ByVal color_ret, ByVal color_a, ByVal car, ByVal spess)
        ' p_reticolo3 stores neither color_a nor car, unlike p_reticolo4.
        RETICOLO_X = x
        RETICOLO_Y = y
        RETICOLO_LARG_C = larg_c
        RETICOLO_ALT_C = alt_c
        RETICOLO_RIG = rig_ret
        RETICOLO_COL = col_ret
        RETICOLO_COLOR = color_ret
        RETICOLO_SPESS = spess

        Dim gr = MainForm.CreateGraphics

        Dim x_i, y_i, x_f, y_f
        Dim larg_t, alt_t

        Dim color As Color = New Color
        color = color_ret

        ' Full grid width, used as the right end of every horizontal line.
        larg_t = larg_c * col_ret
        Dim penna = New Pen(color, spess)

        ' Each row subtracts alt_c, so lines climb from y; with y=100, alt_c=10, rig_ret=3 they
        ' fall at 100, 90, 80, 70.
        For LoopIndex = 0 To rig_ret
            x_i = x
            y_i = y - alt_c * LoopIndex
            x_f = x + larg_t
            y_f = y - alt_c * LoopIndex

            ' Horizontal coordinates are multiplied by Scale and vertical ones by FontScale before
            ' truncation to pixels.
            gr.DrawLine(penna, CInt(x_i * Scale), CInt(y_i * FontScale), CInt(x_f * Scale), CInt(y_f * FontScale))
        Next
        alt_t = alt_c * rig_ret
        ' Vertical lines run from y up to y-alt_t; x=10, larg_c=20, col_ret=4 gives x at 10, 30,
        ' 50, 70, 90.
        For LoopIndex = 0 To col_ret
            x_i = x + larg_c * LoopIndex
            y_i = y
            x_f = x + larg_c * LoopIndex
            y_f = y - alt_t

            gr.DrawLine(penna, CInt(x_i * Scale), CInt(y_i * FontScale), CInt(x_f * Scale), CInt(y_f * FontScale))
        Next

        '----------------------------------------------------------COL_O
        Dim font As New Font("Arial", car * FontScale, FontStyle.Bold)
        Dim xt()
        Dim t()
        ReDim xt(col_ret)
        ReDim t(col_ret)

        For LoopIndex = 0 To UBound(t)
            t(LoopIndex) = CStr(LoopIndex)
        Next
        For LoopIndex = 0 To UBound(xt)
            xt(LoopIndex) = TextRenderer.MeasureText(t(LoopIndex), font).Width
        Next


        ' The height of a sample string is used as the line height when placing row labels.
        Dim size = TextRenderer.MeasureText("ciao", font)
        Dim alt = size.Height
        Dim X_A, Y_A
        ReDim X_A(col_ret)
        ReDim Y_A(col_ret)
        'riveduto 1
        For LoopIndex = 0 To UBound(X_A)
            ' Moves each column number left by half its measured pixel width, divided by Scale to
            ' get back to grid units; a 14-pixel label with Scale 2 moves 3.5 units.
            X_A(LoopIndex) = (x + larg_c * LoopIndex) - (xt(LoopIndex) / 2) / Scale
        Next
        For LoopIndex = 0 To UBound(Y_A)
            ' Every column number shares the grid's bottom edge y.
            Y_A(LoopIndex) = y
        Next

        ' One-element font and color arrays serve all labels.
        Dim FONT_2(0) As Font
        FONT_2(0) = font
        Dim col(0)
        col(0) = color_a

        p_testo2_7(X_A, Y_A, t, FONT_2, col)
        '----------------------------------------------------------ROW

        Dim X_R, Y_R
        ReDim X_R(rig_ret)
        ReDim Y_R(rig_ret)
        'riveduto 1
        Dim t_r()
        ReDim t_r(rig_ret)
        For LoopIndex = 0 To UBound(X_R)
            t_r(LoopIndex) = CStr(LoopIndex)
            ' Subtracts each row number's pixel width, converted by Scale, so the text ends at the
            ' left edge x.
            X_R(LoopIndex) = x - TextRenderer.MeasureText(t_r(LoopIndex), font).Width / Scale
        Next
        For LoopIndex = 0 To UBound(Y_R)
            ' Offsets each row label from its grid line by half the text height, converted by
            ' FontScale.
            Y_R(LoopIndex) = y - alt_c * LoopIndex - alt / 2 / FontScale
        Next

        p_testo2_7(X_R, Y_R, t_r, FONT_2, col)

        ' Disposal comes after both text calls, because they use the font.
        font.Dispose()
        penna.Dispose()
        gr.Dispose()
    End Sub
    '-----------------------------------------------------------------------------------
#Region "reticolo4"
    'ridotto 2
    Public Sub p_reticolo4(ByVal x, ByVal y, ByVal larg_c, ByVal alt_c, ByVal rig_ret, ByVal col_ret, ByVal color_ret, ByVal color_a, ByVal car, ByVal spess)
        ' Mirrors p_reticolo3, but also stores color_a and car, draws on MainForm.SourceControl
        ' and places labels through p_testo3_8.
        RETICOLO_X = x
        RETICOLO_Y = y
        RETICOLO_LARG_C = larg_c
        RETICOLO_ALT_C = alt_c
        RETICOLO_RIG = rig_ret
        RETICOLO_COL = col_ret
        RETICOLO_COLOR = color_ret
        RETICOLO_COLOR_NUMERI = color_a
        RETICOLO_CAR = car
        RETICOLO_SPESS = spess


        Dim gr = MainForm.SourceControl.CreateGraphics

        Dim x_i, y_i, x_f, y_f
        Dim larg_t, alt_t

        Dim color As Color = New Color
        color = color_ret

        ' Same line layout as p_reticolo3: rig_ret+1 rows climbing from y and col_ret+1 columns
        ' starting at x.
        larg_t = larg_c * col_ret
        Dim penna = New Pen(color, spess)

        For LoopIndex = 0 To rig_ret
            x_i = x
            y_i = y - alt_c * LoopIndex
            x_f = x + larg_t
            y_f = y - alt_c * LoopIndex


            gr.DrawLine(penna, CInt(x_i * Scale), CInt(y_i * FontScale), CInt(x_f * Scale), CInt(y_f * FontScale))
        Next
        alt_t = alt_c * rig_ret
        For LoopIndex = 0 To col_ret
            x_i = x + larg_c * LoopIndex
            y_i = y
            x_f = x + larg_c * LoopIndex
            y_f = y - alt_t

            gr.DrawLine(penna, CInt(x_i * Scale), CInt(y_i * FontScale), CInt(x_f * Scale), CInt(y_f * FontScale))
        Next


        'termine riveduto =========================================

        '----------------------------------------------------------COL_O
        Dim font As New Font("Arial", car * FontScale, FontStyle.Bold)
        Dim xt()
        Dim t()
        ReDim xt(col_ret)
        ReDim t(col_ret)

        For LoopIndex = 0 To UBound(t)
            t(LoopIndex) = CStr(LoopIndex)
        Next
        For LoopIndex = 0 To UBound(xt)
            xt(LoopIndex) = TextRenderer.MeasureText(t(LoopIndex), font).Width
        Next


        Dim size = TextRenderer.MeasureText("ciao", font)
        Dim alt = size.Height
        Dim X_A, Y_A
        ReDim X_A(col_ret)
        ReDim Y_A(col_ret)

        For LoopIndex = 0 To UBound(X_A)
            ' Same half-width centering, converted by Scale.
            X_A(LoopIndex) = (x + larg_c * LoopIndex) - (xt(LoopIndex) / 2) / Scale
        Next
        For LoopIndex = 0 To UBound(Y_A)
            Y_A(LoopIndex) = y
        Next

        Dim FONT_2(0) As Font
        FONT_2(0) = font
        Dim col(0)
        col(0) = color_a

        p_testo3_8(X_A, Y_A, t, FONT_2, col)
        '----------------------------------------------------------ROW

        Dim X_R, Y_R
        ReDim X_R(rig_ret)
        ReDim Y_R(rig_ret)

        Dim t_r()
        ReDim t_r(rig_ret)
        For LoopIndex = 0 To UBound(X_R)
            t_r(LoopIndex) = CStr(LoopIndex)
            X_R(LoopIndex) = x - TextRenderer.MeasureText(t_r(LoopIndex), font).Width / Scale
        Next
        For LoopIndex = 0 To UBound(Y_R)
            ' Same half-height offset as in p_reticolo3, taken from the "ciao" measurement.
            Y_R(LoopIndex) = y - alt_c * LoopIndex - alt / 2 / FontScale
        Next

        p_testo3_8(X_R, Y_R, t_r, FONT_2, col)

        ' The font, pen and Graphics are released only after p_testo3_8 has drawn both label sets.
        font.Dispose()
        penna.Dispose()
        gr.Dispose()
    End Sub

#End Region


End Module
