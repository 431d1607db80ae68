' Draws text labels and circular sectors, either straight onto the surface of
' MainForm.SourceControl through a short-lived Graphics from CreateGraphics, or into the shared
' bitmap MIA_BITMAP, which some _bmp routines then set as the control's Image. Most routines
' multiply coordinates by the shared Scale factor, and some sector and arc routines also stretch
' the vertical axis by RPV, while their _2 variants do not. The sector routines turn a start and
' end angle into a GDI+ start angle plus sweep, and p_sett_circ2 derives its angles from three
' points before handing off to p_sett_circ.
Partial Module prep_disegno
    Public Sub p_testo3_8(x As Object, y As Object, dati As Object, font As Object, Brushes_c As Object)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim dato As String = ""
        Dim fontt As Object
        Dim Brushes_cc As Object

        ' Each point takes its text, font and brush from the matching index when that array has
        ' several entries, or reuses the single entry when its UBound is 0, so any array with more
        ' than one entry needs at least as many entries as x has points.
        For LoopIndex = 0 To UBound(x)
            If UBound(dati) = 0 Then
                dato = dati(0)
            End If
            If UBound(dati) > 0 Then
                dato = dati(LoopIndex)
            End If

            If UBound(font) = 0 Then
                fontt = font(0)
            End If

            If UBound(font) > 0 Then
                fontt = font(LoopIndex)
            End If

            If UBound(Brushes_c) = 0 Then
                Brushes_cc = Brushes_c(0)
            End If

            If UBound(Brushes_c) > 0 Then
                Brushes_cc = Brushes_c(LoopIndex)
            End If
            ' Position is the point times Scale rounded by CInt, e.g. x = 12.5 with Scale 2 gives
            ' 25; drawing goes to the control's surface rather than into MIA_BITMAP.
            g.DrawString(dato, fontt, Brushes_cc, CInt(x(LoopIndex) * Scale), CInt(y(LoopIndex) * Scale))
        Next
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Same per-point selection of text, font and brush as p_testo3_8, but drawn into MIA_BITMAP,
    ''' and the y coordinate is scaled by FontScale instead of Scale.
    ''' </summary>
    Public Sub p_testo3_8_bmp(x As Object, y As Object, dati As Object, font As Object, Brushes_c As Object)

        Dim dato As String
        Dim fontt, Brushes_cc As Object

        Using g = Drawing.Graphics.FromImage(MIA_BITMAP)
            dato = ""
            For LoopIndex = 0 To UBound(x)
                If UBound(dati) = 0 Then
                    dato = dati(0)
                End If
                If UBound(dati) > 0 Then
                    dato = dati(LoopIndex)
                End If

                If UBound(font) = 0 Then
                    fontt = font(0)
                End If
                If UBound(font) > 0 Then
                    fontt = font(LoopIndex)
                End If
                If UBound(Brushes_c) = 0 Then
                    Brushes_cc = Brushes_c(0)
                End If

                If UBound(Brushes_c) > 0 Then
                    Brushes_cc = Brushes_c(LoopIndex)
                End If
                g.DrawString(dato, fontt, Brushes_cc, CInt(x(LoopIndex) * Scale), CInt(y(LoopIndex) * FontScale))
            Next
        End Using
        ' Setting the bitmap as the control's Image and calling Refresh makes the control repaint
        ' with the new text.
        MainForm.SourceControl.Image = MIA_BITMAP
        MainForm.SourceControl.Refresh()
    End Sub
    ''' <summary>
    ''' Like p_testo3_8_bmp except that y is scaled by Scale, and the Image is set inside the Using
    ''' block without a Refresh call.
    ''' </summary>
    Public Sub p_testo3_8_bmp_vert(x As Object, y As Object, dati As Object, font As Object, Brushes_c As Object)

        Dim dato As String
        Dim fontt, Brushes_cc As Object

        Using g = Drawing.Graphics.FromImage(MIA_BITMAP)
            dato = ""
            For LoopIndex = 0 To UBound(x)
                If UBound(dati) = 0 Then
                    dato = dati(0)
                End If
                If UBound(dati) > 0 Then
                    dato = dati(LoopIndex)
                End If

                If UBound(font) = 0 Then
                    fontt = font(0)
                End If
                If UBound(font) > 0 Then
                    fontt = font(LoopIndex)
                End If
                If UBound(Brushes_c) = 0 Then
                    Brushes_cc = Brushes_c(0)
                End If

                If UBound(Brushes_c) > 0 Then
                    Brushes_cc = Brushes_c(LoopIndex)
                End If
                g.DrawString(dato, fontt, Brushes_cc, CInt(x(LoopIndex) * Scale), CInt(y(LoopIndex) * Scale))
            Next
            MainForm.SourceControl.Image = MIA_BITMAP
        End Using
    End Sub
    ''' <summary>
    ''' Fills a sector of the circle centred at (centrox, centroy) in color_a, using the values as
    ''' given with no Scale; iniz_ang and amp are the GDI+ start angle and sweep in degrees,
    ''' measured clockwise from the positive x axis.
    ''' </summary>
    Public Sub p_sett_circ(centrox, centroy, raggio, spess, color_a, color_b, iniz_ang, amp)

        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim x0 = centrox
        Dim y0 = centroy
        Dim r0 = raggio
        'Definisco le coordinate dell'angolo superiore sinistro e le dimensioni
        '  del rettangolo che conterrà l'ellisse o l'arco di ellisse da
        '  disegnare
        Dim supersx = CSng((x0 - r0))
        Dim supersy = CSng((y0 - r0))
        ' For centre (100, 50) and radius 20 this gives a square at (80, 30) with side 40.
        Dim larg = CSng((r0 * 2))
        Dim alt = CSng((r0 * 2))
        Dim pennello = New SolidBrush(color_a)
        Dim ia, am As Single
        ia = CSng(iniz_ang)
        am = CSng(amp)

        g.FillPie(pennello, supersx, supersy, larg, alt, ia, am)
        pennello.Dispose()
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Same sector fill as p_sett_circ but drawn into MIA_BITMAP; the control's Image is not set
    ''' here.
    ''' </summary>
    Public Sub p_sett_circ_bmp(centrox, centroy, raggio, spess, color_a, color_b, iniz_ang, amp)
        Dim x0 = centrox
        Dim y0 = centroy
        Dim r0 = raggio

        Dim supersx = CSng((x0 - r0))
        Dim supersy = CSng((y0 - r0))
        Dim larg = CSng((r0 * 2))
        Dim alt = CSng((r0 * 2))
        Dim pennello = New SolidBrush(color_a)
        Dim ia, am As Single
        ia = CSng(iniz_ang)
        am = CSng(amp)
        Using g = Drawing.Graphics.FromImage(MIA_BITMAP)

            g.FillPie(pennello, supersx, supersy, larg, alt, ia, am)

        End Using
        pennello.Dispose()
    End Sub
    ''' <summary>
    ''' Scales the bounding box by Scale and also multiplies its top and height by RPV, so with RPV
    ''' other than 1 the sector belongs to an ellipse.
    ''' </summary>
    Public Sub p_sett_circ_pieno(centrox, centroy, raggio, color_a, iniz_ang, fin_ang)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = (centroy - raggio) * Scale * RPV
        Dim larg = (raggio * 2) * Scale
        Dim alt = (raggio * 2) * Scale * RPV
        Dim pennello = New SolidBrush(color_a)

        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)
        ' The sweep is fin_ang minus iniz_ang: 30 and 120 give a 90 degree sector; an end below
        ' the start gives a negative sweep, which GDI+ draws counterclockwise.
        g.FillPie(pennello, x0, y0, larg, alt, ia, fa - ia)
        pennello.Dispose()
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Same as p_sett_circ_pieno without the RPV factor, so the shape stays circular whatever RPV
    ''' is.
    ''' </summary>
    Public Sub p_sett_circ_pieno_2(centrox, centroy, raggio, color_a, iniz_ang, fin_ang)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = (centroy - raggio) * Scale
        Dim larg = (raggio * 2) * Scale
        Dim alt = (raggio * 2) * Scale
        Dim pennello = New SolidBrush(color_a)

        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)
        g.FillPie(pennello, x0, y0, larg, alt, ia, fa - ia)
        pennello.Dispose()
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Outlines the sector, both radii included, with a pen of width spess_linea, using the same
    ''' Scale and RPV mapping as p_sett_circ_pieno.
    ''' </summary>
    Public Sub p_sett_circ_vuoto(centrox, centroy, raggio, color_a, iniz_ang, fin_ang, spess_linea)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim colorpen As Color
        colorpen = New Color
        colorpen = color_a
        Dim penna = New Pen(colorpen, spess_linea)
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = ((centroy - raggio) * Scale) * RPV
        Dim larg = (raggio * 2) * Scale
        Dim alt = ((raggio * 2) * Scale) * RPV
        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)

        g.DrawPie(penna, x0, y0, larg, alt, ia, fa - ia)
        penna.Dispose()
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Outline version of the sector without the RPV stretch.
    ''' </summary>
    Public Sub p_sett_circ_vuoto_2(centrox, centroy, raggio, color_a, iniz_ang, fin_ang, spess_linea)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim colorpen As Color
        colorpen = New Color
        colorpen = color_a
        Dim penna = New Pen(colorpen, spess_linea)
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = (centroy - raggio) * Scale
        Dim larg = (raggio * 2) * Scale
        Dim alt = (raggio * 2) * Scale

        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)


        g.DrawPie(penna, x0, y0, larg, alt, ia, fa - ia)
        penna.Dispose()
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Draws only the curved edge between the two angles, with no radii, inside the RPV-stretched
    ''' box.
    ''' </summary>
    Public Sub p_arco(centrox, centroy, raggio, color_a, iniz_ang, fin_ang, spess_linea)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim colorpen As Color
        colorpen = New Color
        colorpen = color_a
        Dim penna = New Pen(colorpen, spess_linea)
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = ((centroy - raggio) * Scale) * RPV
        Dim larg = (raggio * 2) * Scale
        Dim alt = ((raggio * 2) * Scale) * RPV

        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)
        g.DrawArc(penna, x0, y0, larg, alt, ia, fa - ia)
        penna.Dispose()
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Arc drawn without the RPV stretch.
    ''' </summary>
    Public Sub p_arco_2(centrox, centroy, raggio, color_a, iniz_ang, fin_ang, spess_linea)
        Dim g As System.Drawing.Graphics = MainForm.SourceControl.CreateGraphics
        Dim colorpen As Color
        colorpen = New Color
        colorpen = color_a
        Dim penna = New Pen(colorpen, spess_linea)
        Dim x0 = (centrox - raggio) * Scale
        Dim y0 = (centroy - raggio) * Scale
        Dim larg = (raggio * 2) * Scale
        Dim alt = (raggio * 2) * Scale

        Dim ia, fa As Single
        ia = CSng(iniz_ang)
        fa = CSng(fin_ang)
        g.DrawArc(penna, x0, y0, larg, alt, ia, fa - ia)
        penna.Dispose()
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Fills the sector centred at (x2, y2) from the arm towards (x3, y3), which gives the start
    ''' angle, to the arm towards (x1, y1), which gives the end angle, both as returned by
    ''' calc_ang_ass_nuova.
    ''' </summary>
    Public Sub p_sett_circ2(x1, x2, x3, y1, y2, y3, raggio, spess, color_a, color_b)
        Dim ia, fa As Object

        fa = calc_ang_ass_nuova(x1, x2, y1, y2)
        ia = calc_ang_ass_nuova(x3, x2, y3, y2)

        Dim amp As Object = fa - ia
        ' A non-positive sweep is raised by 360 so the sector runs from the start arm to the end
        ' arm in the positive direction: ia 300 and fa 30 give -270, then 90; equal angles give 0,
        ' then a full 360 degree disk.
        If amp <= 0 Then
            amp = 360 + amp
        End If
        ' The start angle is moved into the positive range only after the sweep is computed;
        ' adding 360 leaves the drawn sector unchanged.
        If ia <= 0 Then
            ia = 360 + ia
        End If

        If fa <= 0 Then
            fa = 360 + fa
        End If

        ' Drawn on the control's surface without Scale, since p_sett_circ uses its arguments as
        ' given.
        p_sett_circ(x2, y2, raggio, spess, color_a, color_b, ia, amp)

    End Sub
End Module
