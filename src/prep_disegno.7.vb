' Draws angle sectors on the main form's SourceControl and checks whether the polygon traced by
' the recorded clicks is closed, has a plausible angle sum and is convex. The drawing routines
' scale every coordinate by FontScale. They paint a filled sector and an outlined sector, and some
' variants also trace an arc in the background colour. They can also show the angle's width in
' degrees on the form's ang label. The checks chain from val_fig_polig_conv through val_fig_polig,
' which uses val_fig_chiusa and calc_fig_somma_ang, down to calc_fig_ang, and all of them read the
' shared N_PUNTI count and the CLICCX and CLICCY click arrays.
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Module prep_disegno
    ''' <summary>
    ''' Angles follow GDI+ pie rules: iniz_ang is the start in degrees clockwise from the x axis and
    ''' ampiezza is the sweep, not an end angle. The Graphics comes from CreateGraphics, so the
    ''' drawing lasts only until the control repaints.
    ''' </summary>
    Public Function DrawAngleSector(x, y, raggio, lung_ang, spess, color_a, color_b, iniz_ang, ampiezza)
        Dim grafico As Graphics, centro_x, centro_y, raggio_sc
        grafico = MainForm.SourceControl.CreateGraphics
        centro_x = x * FontScale
        centro_y = y * FontScale
        raggio_sc = raggio * FontScale
        Dim pennello As New SolidBrush(color_a)
        Dim ini_ang_sng As Single = iniz_ang
        Dim amp_sng As Single = ampiezza
        ' The bounding square is centred on the scaled point: with x = 100, raggio = 40 and
        ' FontScale = 1 it spans 60 to 140.
        grafico.FillPie(pennello, CSng(centro_x - raggio_sc), CSng(centro_y - raggio_sc), CSng(raggio_sc * 2), CSng(raggio_sc * 2), ini_ang_sng, amp_sng)
        Dim penna As Pen
        Dim color_b_pen As Color = Nothing
        color_b_pen = color_b
        penna = New Pen(color_b_pen, CSng(spess))
        centro_x = x * FontScale : centro_y = y * FontScale
        raggio_sc = lung_ang * FontScale
        ini_ang_sng = iniz_ang : amp_sng = ampiezza
        grafico.DrawPie(penna, CSng(centro_x - raggio_sc), CSng(centro_y - raggio_sc), CSng(raggio_sc * 2), CSng(raggio_sc * 2), ini_ang_sng, amp_sng)
        Dim penna_sfondo As New Pen(MainForm.SourceControl.BackColor, CSng(spess))
        centro_x = x * FontScale : centro_y = y * FontScale
        raggio_sc = lung_ang * FontScale
        ini_ang_sng = iniz_ang : amp_sng = ampiezza
        ' Tracing the same arc in the background colour over the outline's curved edge leaves only
        ' its two straight radii showing in color_b.
        grafico.DrawArc(penna_sfondo, CSng(centro_x - raggio_sc), CSng(centro_y - raggio_sc), CSng(raggio_sc * 2), CSng(raggio_sc * 2), ini_ang_sng, amp_sng)
        ' Each pen, brush and Graphics created here holds a GDI handle, so all four are disposed
        ' before returning.
        penna_sfondo.Dispose() : penna.Dispose() : pennello.Dispose() : grafico.Dispose()
    End Function


    ''' <summary>
    ''' Unlike DrawAngleSector this takes an end angle, and the label shows fin_ang minus iniz_ang,
    ''' so 30 and 120 read "90 gradi".
    ''' </summary>
    Public Function DrawAngleArcAndLabel(x, y, raggio, lung_ang, spess, color_a, color_b, iniz_ang, fin_ang, etich_gradi, car)
        p_sett_circ_pieno(x, y, raggio, color_a, iniz_ang, fin_ang)
        p_sett_circ_vuoto(x, y, lung_ang, color_b, iniz_ang, fin_ang, spess)
        p_arco(x, y, lung_ang, MainForm.SourceControl.BackColor, iniz_ang, fin_ang, spess)
        If etich_gradi = True Then
            MainForm.ang.Font = New Font("arial", CSng(car * FontScale), FontStyle.Bold)
            MainForm.ang.Text = (fin_ang - iniz_ang) & " gradi"
            ' The label is placed at the source control's top-left corner, not next to the drawn
            ' angle.
            MainForm.ang.Left = MainForm.SourceControl.Left : MainForm.ang.Top = MainForm.SourceControl.Top
            MainForm.ang.Visible = True : MainForm.ang.BringToFront()
        End If
    End Function


    ''' <summary>
    ''' Same steps as DrawAngleArcAndLabel but without the p_arco call, so no background-coloured
    ''' arc is traced.
    ''' </summary>
    Public Function DrawAngleArcAndLabelAlt(x, y, raggio, lung_ang, spess, color_a, color_b, iniz_ang, fin_ang, etich_gradi, car)
        p_sett_circ_pieno(x, y, raggio, color_a, iniz_ang, fin_ang)
        p_sett_circ_vuoto(x, y, lung_ang, color_b, iniz_ang, fin_ang, spess)
        If etich_gradi = True Then
            MainForm.ang.Font = New Font("arial", CSng(car * FontScale), FontStyle.Bold)
            MainForm.ang.Text = (fin_ang - iniz_ang) & " gradi"
            MainForm.ang.Left = MainForm.SourceControl.Left : MainForm.ang.Top = MainForm.SourceControl.Top
            MainForm.ang.Visible = True : MainForm.ang.BringToFront()
        End If
    End Function


    Public Function DrawOffsetAngleArc(x, y, raggio, lung_ang, spess, color_a, color_b, iniz_ang, fin_ang, etich_gradi, car)
        ' Both angles are shifted by -90 before reaching the _2 helpers, while the label uses the
        ' unshifted difference, which is the same value.
        p_sett_circ_pieno_2(x, y, raggio, color_a, iniz_ang - 90, fin_ang - 90)
        p_sett_circ_vuoto_2(x, y, lung_ang, color_b, iniz_ang - 90, fin_ang - 90, spess)
        If etich_gradi = True Then
            MainForm.ang.Font = New Font("arial", CSng(car * FontScale), FontStyle.Bold)
            MainForm.ang.Text = (fin_ang - iniz_ang) & " gradi"
            MainForm.ang.Left = MainForm.SourceControl.Left : MainForm.ang.Top = MainForm.SourceControl.Top
            MainForm.ang.Visible = True : MainForm.ang.BringToFront()
        End If
    End Function


    Public Function val_fig_polig(dx) 'controllo validita della figura poligonale
        Dim chiusa, somma_ang_fig, n_angoli, ang_int, ang_est, cont_ang_int
        chiusa = val_fig_chiusa(dx) 'controllo che la figura sia chiusa
        somma_ang_fig = calc_fig_somma_ang() 'calcolo la somma degli angoli
        ' The last click is expected to repeat the first, so N_PUNTI clicks give N_PUNTI - 1
        ' corners: with 5 clicks, 4 corners give an interior target of 360 and an exterior one of
        ' 1440 - 360 = 1080.
        n_angoli = N_PUNTI - 1
        ang_int = 180 * (n_angoli - 2)
        ang_est = 360 * n_angoli - ang_int
        Select Case chiusa
            Case True
                ' A sum within 2 degrees of either target is accepted, and only when the figure is
                ' closed.
                If Abs(somma_ang_fig - ang_int) < 2 Or Abs(somma_ang_fig - ang_est) < 2 Then
                    cont_ang_int = 2
                End If
        End Select
        ' cont_ang_int stays unset unless both tests pass, and an unset value differs from 2, so
        ' the second Select then returns False.
        Select Case cont_ang_int
            Case 2 : val_fig_polig = True
        End Select
        Select Case cont_ang_int
            Case <> 2 : val_fig_polig = False
        End Select
    End Function


    Public Function val_fig_chiusa(dx)
        Dim puntiXY_egual
        ' With no clicks N_PUNTI is zero, the flag stays unset and the result is False.
        If N_PUNTI <> Nothing Then
            ' The X and Y distances between the last and first click are compared, and each must
            ' be strictly below dx.
            If Abs(CLICCX(N_PUNTI - 1) - CLICCX(0)) < dx And Abs(CLICCY(N_PUNTI - 1) - CLICCY(0)) < dx Then puntiXY_egual = 2
        End If
        Select Case puntiXY_egual
            Case 2 : val_fig_chiusa = True
        End Select
        Select Case puntiXY_egual
            Case <> 2 : val_fig_chiusa = False
        End Select
    End Function


    Public Function calc_fig_somma_ang()
        Dim ang_fig, ub_ang_fig, somma_ang_fig
        ang_fig = calc_fig_ang() 'chiamata alla funzione che calcola gli angoli interni della figura
        ub_ang_fig = UBound(ang_fig)
        ' If calc_fig_ang returns an empty array, UBound is -1 and the loop does not run.
        For LoopIndex = 0 To ub_ang_fig
            somma_ang_fig = somma_ang_fig + ang_fig(LoopIndex)
        Next LoopIndex
        calc_fig_somma_ang = somma_ang_fig
    End Function


    Public Function calc_fig_ang()
        Dim ubXY, ang_fig, ub_ang_fig, x, y, ax, ay, cen_x, cen_y, fin_x, fin_y
        ubXY = N_PUNTI - 1
        ' With no click there is no angle, as the closure check has no points to compare.
        If N_PUNTI = Nothing Then calc_fig_ang = New Object() {} : Exit Function
        ' ang_fig gets one slot per corner (N_PUNTI - 1), while x and y get N_PUNTI + 1 slots to
        ' hold the wrapped points.
        ReDim ang_fig(ubXY - 1), x(N_PUNTI), y(N_PUNTI)
        For LoopIndex = 0 To N_PUNTI - 2
            x(LoopIndex) = CLICCX(LoopIndex) : y(LoopIndex) = CLICCY(LoopIndex)
        Next LoopIndex
        ' Appending the first two clicks wraps the sequence: with 5 clicks x holds c0, c1, c2, c3,
        ' c0, c1, so the loop below visits corners c1, c2, c3 and c0. The final click is not
        ' copied, and CLICCX(1) needs at least two clicks.
        x(UBound(x) - 1) = CLICCX(0) : x(UBound(x)) = CLICCX(1) 'posiziono prima all'ultimo punto cliccato il primo punto 
        y(UBound(y) - 1) = CLICCY(0) : y(UBound(y)) = CLICCY(1)
        'posiziono prima all'ultimo punto cliccato il secondo punto 
        ub_ang_fig = UBound(ang_fig)
        For LoopIndex = 0 To ub_ang_fig
            ' Each step passes calcola_ang the previous point, the corner and the next point.
            ax = (x(0 + LoopIndex)) : cen_x = (x(1 + LoopIndex)) : fin_x = (x(2 + LoopIndex))
            ay = (y(0 + LoopIndex)) : cen_y = (y(1 + LoopIndex)) : fin_y = (y(2 + LoopIndex))
            ang_fig(LoopIndex) = calcola_ang(ax, cen_x, fin_x, ay, cen_y, fin_y)
        Next LoopIndex
        calc_fig_ang = ang_fig
    End Function


    Public Function val_fig_polig_conv(dx) 'controllo se una figura poligonale chiusa realizzata con n punti  convessa
        Dim chiusa, num_pos_conv, num_neg_conv, ang_fig_conv, cont_fig_convessa
        ' chiusa holds the whole val_fig_polig result, so it is also False for a closed figure
        ' whose angle sum misses both targets.
        chiusa = val_fig_polig(dx) 'controllo che la figura sia chiusa
        ang_fig_conv = calc_fig_ang()
        Select Case chiusa
            Case True
                Dim ub_ang_fig_conv As Integer = UBound(ang_fig_conv)
                LoopIndex = 0
                While (LoopIndex <= ub_ang_fig_conv)
                    If (ang_fig_conv(LoopIndex) < 180) Then 'angoli convessi
                        num_pos_conv = num_pos_conv + 1
                    End If
                    If (ang_fig_conv(LoopIndex) >= 180) Then 'angoli concavi
                        num_neg_conv = num_neg_conv + 1
                    End If
                    LoopIndex = LoopIndex + 1
                End While
                ' The figure counts as convex when every angle lies on the same side of 180,
                ' either all below it or all at or above it.
                If num_pos_conv = UBound(ang_fig_conv) + 1 Or num_neg_conv = UBound(ang_fig_conv) + 1 Then
                    cont_fig_convessa = 2
                End If
        End Select
        Select Case cont_fig_convessa
            Case 2 : val_fig_polig_conv = True
        End Select
        ' There are three outcomes: True for a valid convex figure, False for a valid non-convex
        ' one, and 3 when val_fig_polig fails.
        If cont_fig_convessa <> 2 And chiusa = True Then val_fig_polig_conv = False
        If cont_fig_convessa <> 2 And chiusa = False Then val_fig_polig_conv = 3
    End Function

End Module
