' Places degree labels around a circle. Each routine computes n_lati evenly spaced points at
' radius raggio about (cx, cy) and labels each point with its angle in whole degrees. It measures
' each label in bold Arial sized car * FontScale, centres the label on its point, and passes the
' positions, texts, one font and one colour to p_testo3_8_bmp. The two routines differ only in the
' surface used for measuring. p_segm_bmp draws one line straight onto the control's image, with x
' turned into pixels by Scale and y by FontScale.
Imports System.Math

Partial Module prep_disegno


#Region "GONIOMETRIA"

    ''' <summary>
    ''' Measures the labels with a Graphics created from the control itself.
    ''' </summary>
    Public Sub p_goniom(cx, cy, car, color_a, raggio, n_lati)
        Dim pannello As Object = MainForm.SourceControl
        Dim poss_x, poss_y, teta_2, teta
        ' Sizing each array to n_lati − 1 gives one slot per vertex, so index i names the same
        ' point in every later array.
        ReDim poss_x(n_lati - 1), poss_y(n_lati - 1)

        teta_2 = 2 * pigreco / n_lati 'incremento
        Dim sfalsamento = (360 / n_lati) / 2 + 180 'sfasamento portato a gradi per la formula
        For LoopIndex = 0 To n_lati - 1
            ' The constant terms add up to 3π/2 for any n_lati, because (π/2 − π/n) + (π/n + π) =
            ' 3π/2. For n_lati = 4 the angles are 3π/2, 2π, 5π/2 and 3π, so the first point lands
            ' at (cx, cy − raggio) and the second at (cx + raggio, cy).
            teta = teta_2 * LoopIndex + (pigreco / 2 - pigreco / n_lati) + (pigreco / 180 * sfalsamento)
            poss_x(LoopIndex) = Cos(teta) * raggio + cx
            poss_y(LoopIndex) = Sin(teta) * raggio + cy
        Next
        ' The measurements below read this font back through pannello.Font, so it must be set
        ' first.
        pannello.font = New Font("arial", car * FontScale, FontStyle.Bold)
        Dim altezza_caratt As Single
        Dim misura As SizeF
        Dim grandezza, scrittaz
        ReDim grandezza(n_lati - 1), scrittaz(n_lati - 1)

        For LoopIndex = 0 To UBound(scrittaz)
            ' Each angle is rounded by CInt on its own. For n_lati = 7 this gives labels 0, 51,
            ' 103, ..., 309, so the rounding error does not build up around the circle.
            scrittaz(LoopIndex) = CStr(CInt(LoopIndex * 360 / n_lati))
        Next

        Dim grafico As Graphics
        grafico = pannello.CreateGraphics

        For LoopIndex = 0 To UBound(grandezza)
            misura = grafico.MeasureString(scrittaz(LoopIndex), pannello.Font)
            grandezza(LoopIndex) = misura.Width
        Next
        ' Every label gets the same vertical shift, because only the height of "a" is measured.
        misura = grafico.MeasureString("a", pannello.Font)
        altezza_caratt = misura.Height
        grafico.Dispose()

        Dim p_x_st, p_y_st
        ReDim p_x_st(n_lati - 1), p_y_st(n_lati - 1)
        ' Half the width and half the height, measured in pixels and so turned back into units,
        ' are subtracted so each label's centre falls on its corner.
        For LoopIndex = 0 To UBound(p_x_st)
            p_x_st(LoopIndex) = poss_x(LoopIndex) - grandezza(LoopIndex) / 2 / Scale
        Next
        For LoopIndex = 0 To UBound(p_y_st)
            p_y_st(LoopIndex) = poss_y(LoopIndex) - altezza_caratt / 2 / FontScale
        Next

        ' These one-element font and colour arrays go to p_testo3_8_bmp alongside n_lati positions
        ' and texts.
        Dim font_testo = {New Font("arial", car * FontScale, FontStyle.Bold)}
        Dim colore_testo = {color_a}

        Call p_testo3_8_bmp(p_x_st, p_y_st, scrittaz, font_testo, colore_testo)

    End Sub
    ''' <summary>
    ''' Identical to p_goniom, except that text is measured on a fresh bitmap instead of the
    ''' control.
    ''' </summary>
    Public Sub p_goniom_bis(cx, cy, car, color_a, raggio, n_lati)
        Dim pannello As Object = MainForm.SourceControl
        Dim poss_x, poss_y, teta_2, teta
        ReDim poss_x(n_lati - 1), poss_y(n_lati - 1)

        teta_2 = 2 * pigreco / n_lati 'incremento
        Dim sfalsamento = (360 / n_lati) / 2 + 180 'sfasamento portato a gradi per la formula
        For LoopIndex = 0 To n_lati - 1
            teta = teta_2 * LoopIndex + (pigreco / 2 - pigreco / n_lati) + (pigreco / 180 * sfalsamento)
            poss_x(LoopIndex) = Cos(teta) * raggio + cx
            poss_y(LoopIndex) = Sin(teta) * raggio + cy
        Next
        pannello.font = New Font("arial", car * FontScale, FontStyle.Bold)
        Dim altezza_caratt As Single
        Dim misura As SizeF
        Dim grandezza, scrittaz
        ReDim grandezza(n_lati - 1), scrittaz(n_lati - 1)

        For LoopIndex = 0 To UBound(scrittaz)
            scrittaz(LoopIndex) = CStr(CInt(LoopIndex * 360 / n_lati))
        Next

        Dim grafico As Graphics
        Dim old_bmp As Bitmap = MIA_BITMAP
        ' The new bitmap takes the control's current width and height. The previous one stays in
        ' old_bmp until p_testo3_8_bmp has returned.
        MIA_BITMAP = New Bitmap((MainForm.SourceControl.Width), MainForm.SourceControl.Height)
        grafico = Graphics.FromImage(MIA_BITMAP)

        For LoopIndex = 0 To UBound(grandezza)
            misura = grafico.MeasureString(scrittaz(LoopIndex), pannello.Font)
            grandezza(LoopIndex) = misura.Width
        Next
        misura = grafico.MeasureString("a", pannello.Font)
        altezza_caratt = misura.Height
        grafico.Dispose()

        Dim p_x_st, p_y_st
        ReDim p_x_st(n_lati - 1), p_y_st(n_lati - 1)
        For LoopIndex = 0 To UBound(p_x_st)
            p_x_st(LoopIndex) = poss_x(LoopIndex) - grandezza(LoopIndex) / 2 / Scale
        Next
        For LoopIndex = 0 To UBound(p_y_st)
            p_y_st(LoopIndex) = poss_y(LoopIndex) - altezza_caratt / 2 / FontScale
        Next

        Dim font_testo = {New Font("arial", car * FontScale, FontStyle.Bold)}
        Dim colore_testo = {color_a}

        Call p_testo3_8_bmp(p_x_st, p_y_st, scrittaz, font_testo, colore_testo)
        ' There is nothing to dispose when MIA_BITMAP was Nothing on entry.
        If old_bmp IsNot Nothing Then old_bmp.Dispose()

    End Sub
#End Region

    ''' <summary>
    ''' Draws from (x1, y1) to (x2, y2) on the control's current Image, using a pen of colour colore
    ''' and width spess.
    ''' </summary>
    Sub p_segm_bmp(x1, y1, x2, y2, colore, spess)
        Using g As Graphics = Graphics.FromImage(MainForm.SourceControl.Image)
            Dim colore_penna As Color = colore
            Dim penna As New Pen(colore_penna, spess)
            ' The scaled coordinates become whole-pixel Point values, so any fractional pixel is
            ' dropped by rounding.
            g.DrawLine(penna, New Point(x1 * Scale, y1 * FontScale), New Point(x2 * Scale, y2 * FontScale))
        End Using
    End Sub
End Module
