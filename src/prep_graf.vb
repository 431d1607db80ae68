''' <summary>
''' Draws a line chart into a new bitmap the size of the drawing sheet and sets it as the sheet's
''' image. Horizontal design units are multiplied by Scale and vertical ones by FontScale. The grid
''' and labels are drawn first, then the axes, then the data, so the line lies on top.
''' </summary>
Module prep_graf
    ''' <summary>
    ''' A line chart on the drawing sheet, in sheet units: point k at (offx + k*passo_x,
    ''' ys - valori(k)*passo_y), read as val_min + valori(k)*incr. valori {-1} draws the axes only.
    ''' </summary>
    Public Sub p_graf_cart(passo_x, valori, spess, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)
        MIA_BITMAP = New Bitmap(MainForm.SourceControl.Width, MainForm.SourceControl.Height)
        ' The x axis ends marg past the last label: offx 50, passo_x 40 and four labels (UBound 3)
        ' give 50 + 120, plus marg.
        Dim fine_x = offx + passo_x * UBound(etichette) + marg
        ' This is the top grid line, and the y axis is drawn marg above it.
        Dim cima = ys - ndiv * passo_y
        Using gr As Graphics = Graphics.FromImage(MIA_BITMAP)
            Dim assi As New Pen(CType(col_assi, Color), 2)
            Dim griglia As New Pen(Color.LightGray, 1)
            Dim penna As New Pen(CType(col_linea, Color), spess)
            Dim pennello As New SolidBrush(CType(col_assi, Color))
            Dim fnt As New Font("arial", 8 * FontScale, FontStyle.Bold)
            Dim destra As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            Dim centro As New StringFormat With {.Alignment = StringAlignment.Center}
            ' Row k sits k*passo_y above ys, with the value val_min + k*incr at its left tick:
            ' val_min 0, incr 5 and ndiv 4 give 0 to 20 in steps of five.
            For k = 0 To ndiv
                Dim y = ys - k * passo_y
                gr.DrawLine(griglia, CSng(offx * Scale), CSng(y * FontScale), CSng(fine_x * Scale), CSng(y * FontScale))
                gr.DrawLine(assi, CSng((offx - larg_1 / 2) * Scale), CSng(y * FontScale), CSng(offx * Scale), CSng(y * FontScale))
                gr.DrawString(CStr(val_min + k * incr), fnt, pennello, CSng((offx - larg_1 / 2) * Scale), CSng(y * FontScale), destra)
            Next
            For k = 0 To UBound(etichette)
                Dim x = offx + k * passo_x
                gr.DrawLine(griglia, CSng(x * Scale), CSng(cima * FontScale), CSng(x * Scale), CSng(ys * FontScale))
                gr.DrawLine(assi, CSng(x * Scale), CSng(ys * FontScale), CSng(x * Scale), CSng((ys + larg_1 / 2) * FontScale))
                gr.DrawString(etichette(k), fnt, pennello, CSng(x * Scale), CSng((ys + larg_1 / 2) * FontScale), centro)
            Next
            gr.DrawLine(assi, CSng(offx * Scale), CSng(ys * FontScale), CSng(offx * Scale), CSng((cima - marg) * FontScale))
            gr.DrawLine(assi, CSng(offx * Scale), CSng(ys * FontScale), CSng(fine_x * Scale), CSng(ys * FontScale))
            ' Only the first value is tested, so a negative first value skips the whole series.
            If valori(0) >= 0 Then
                For k = 0 To UBound(valori)
                    Dim x = (offx + k * passo_x) * Scale, y = (ys - valori(k) * passo_y) * FontScale
                    ' Each point is a dot of diameter 3*spess centred on it, and every point after
                    ' the first is joined to the one before.
                    gr.FillEllipse(New SolidBrush(CType(col_linea, Color)), CSng(x - spess * 1.5), CSng(y - spess * 1.5), CSng(spess * 3), CSng(spess * 3))
                    If k > 0 Then gr.DrawLine(penna, CSng((offx + (k - 1) * passo_x) * Scale), CSng((ys - valori(k - 1) * passo_y) * FontScale), CSng(x), CSng(y))
                Next
            End If
        End Using
        MainForm.SourceControl.Image = MIA_BITMAP
    End Sub
End Module
