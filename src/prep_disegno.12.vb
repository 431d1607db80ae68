' Checks whether the clicked figure is a square, and draws sector circles, grid-placed text, open
' circular sectors and filled polygons. The square test combines val_fig_polig, the angles from
' calc_fig_ang, the point count N_PUNTI and side lengths from the CLICCX/CLICCY click arrays. The
' drawing routines mostly compute geometry and pass it to shared helpers, or draw directly with
' GDI+. crea_poligono_pieno and crea_poligono_pieno_bmp store their parameters in the POL_REG_*
' globals before drawing, so other code can read the last regular polygon drawn.
Partial Module prep_disegno

    ''' <summary>
    ''' Returns True only when four things hold. val_fig_polig accepts the distance tolerance scaled
    ''' by Scale. There are four sides. The first three interior angles are all within dx_gr of 90,
    ''' or all within dx_gr of 270. The first two sides differ by less than dx_lung. For example,
    ''' angles 88, 91 and 90 pass with dx_gr 3, and sides 100 and 103 pass with dx_lung 5.
    ''' </summary>
    Public Function val_fig_quadrato(ByVal dx_dist, ByVal dx_gr, ByVal dx_lung)
        Dim qua_corretto
        Dim qua_grad_pol = val_fig_polig(dx_dist * Scale)
        Dim qua_lati
        Dim qua_ang_int = calc_fig_ang()
        ' The four-side test further down therefore needs N_PUNTI to be 5.
        qua_lati = N_PUNTI - 1
        Dim ck_ang
        ' ck_ang starts unset rather than False. Mixed angles such as 90, 270, 90 fail both groups
        ' and leave it unset, which counts as not True.
        If Math.Abs(qua_ang_int(0) - 90) < dx_gr Then
            If Math.Abs(qua_ang_int(1) - 90) < dx_gr Then
                If Math.Abs(qua_ang_int(2) - 90) < dx_gr Then
                    ck_ang = True
                End If
            End If
        End If
        If ck_ang <> True Then
            If Math.Abs(qua_ang_int(0) - 270) < dx_gr Then
                If Math.Abs(qua_ang_int(1) - 270) < dx_gr Then
                    If Math.Abs(qua_ang_int(2) - 270) < dx_gr Then
                        ck_ang = True
                    End If
                End If
            End If
        End If

        Dim qua_ls_1, qua_ls_2
        ' Int truncates each length. Only sides 0-1 and 1-2 are compared. Points (0,0) and (30,40)
        ' give a side of 50.
        qua_ls_1 = Int(Math.Sqrt((CLICCX(1) - CLICCX(0)) ^ 2 + (CLICCY(1) - CLICCY(0)) ^ 2))
        qua_ls_2 = Int(Math.Sqrt((CLICCX(2) - CLICCX(1)) ^ 2 + (CLICCY(2) - CLICCY(1)) ^ 2))

        Dim qua_lung
        If qua_grad_pol = True Then
            If qua_lati = 4 Then
                If ck_ang = True Then
                    If Math.Abs(qua_ls_1 - qua_ls_2) < dx_lung Then
                        qua_lung = True
                    End If
                End If
            End If

        End If

        ' qua_lung stays unset when any check fails, and the two tests below turn that into an
        ' explicit False.
        If qua_lung = True Then
            qua_corretto = True
        End If
        If qua_lung <> True Then
            qua_corretto = False

        End If

        Return qua_corretto

    End Function

    ''' <summary>
    ''' Splits the circle into n_sett equal sectors, so sector i spans di_sett*(i-1) to di_sett*i.
    ''' With n_sett 4 the sectors are 0-90, 90-180, 180-270 and 270-360. Colours come from the
    ''' Choose list by position, and sectors past n_sett_color are white.
    ''' </summary>
    Public Function p_cerchio_sett(ByVal cx, ByVal cy, ByVal ragg, ByVal n_sett, ByVal n_sett_color)
        Dim di_sett = 360 / n_sett
        For LoopIndex = 1 To n_sett
            Dim colore_sett = Choose(LoopIndex, Color.Yellow, Color.Magenta, Color.Red, Color.Cyan, Color.GreenYellow, Color.Blue, Color.Red, Color.Gray, Color.Green, Color.Orange)
            If LoopIndex > n_sett_color Then colore_sett = Color.White
            Dim lung_ang = ragg + 1
            Dim iniz_ang = di_sett * (LoopIndex - 1)
            Dim fin_ang = di_sett * (LoopIndex)
            DrawAngleArcAndLabelAlt(cx, cy, ragg, lung_ang, 1, colore_sett, Color.Black, iniz_ang, fin_ang, False, 14)
        Next
    End Function

    ''' <summary>
    ''' Same sector layout and colouring as p_cerchio_sett, but each arc is drawn by
    ''' DrawOffsetAngleArc.
    ''' </summary>
    Public Function p_cerchio_sett_2(ByVal cx, ByVal cy, ByVal ragg, ByVal n_sett, ByVal n_sett_color)
        Dim di_sett = 360 / n_sett
        For LoopIndex = 1 To n_sett
            Dim colore_sett = Choose(LoopIndex, Color.Yellow, Color.Magenta, Color.Red, Color.Cyan, Color.GreenYellow, Color.Blue, Color.Red, Color.Gray, Color.Green, Color.Orange)
            If LoopIndex > n_sett_color Then colore_sett = Color.White
            Dim lung_ang = ragg + 1
            Dim iniz_ang = di_sett * (LoopIndex - 1)
            Dim fin_ang = di_sett * (LoopIndex)
            DrawOffsetAngleArc(cx, cy, ragg, lung_ang, 1, colore_sett, Color.Black, iniz_ang, fin_ang, False, 14)
        Next
    End Function

    Public Sub p_testo_ret_vecchia(ByVal x, ByVal y, ByVal dati, ByVal car, ByVal font, ByVal grass, ByVal color, ByVal autoredr)

    End Sub

    ''' <summary>
    ''' x, y, dati, font and colore are parallel arrays read at the same index, so each must be at
    ''' least as long as x. Text goes on a temporary Graphics of MainForm, which does not persist
    ''' when the form repaints.
    ''' </summary>
    Public Sub p_testo_ret(ByVal x, ByVal y, ByVal dati, ByVal font, ByVal colore)
        Dim grafico As Graphics
        Dim pf = MainForm
        Dim larg = RETICOLO_LARG_C
        Dim alt = RETICOLO_ALT_C
        Dim x0 = RETICOLO_X
        Dim y0 = RETICOLO_Y
        Dim pos_x = x
        Dim pos_y = y


        ' pos_x and pos_y are the same arrays as x and y, so the caller's grid values are
        ' overwritten with screen positions. Y is subtracted because screen y grows downward. With
        ' RETICOLO_Y 300 and a cell height of 30, grid y 2 gives 240.
        For LoopIndex = 0 To UBound(x)
            pos_x(LoopIndex) = x0 + x(LoopIndex) * larg
            pos_y(LoopIndex) = y0 - y(LoopIndex) * alt
        Next


        grafico = MainForm.CreateGraphics
        For LoopIndex = 0 To UBound(x)
            Dim font_testo = font(LoopIndex)
            Dim colore_testo = colore(LoopIndex)
            Dim pennello As New SolidBrush(colore_testo)
            Dim stringaNumero As String
            stringaNumero = dati(LoopIndex)
            ' The X position is multiplied by Scale and the Y position by FontScale.
            Dim punto As New PointF(pos_x(LoopIndex) * Scale, pos_y(LoopIndex) * FontScale)

            grafico.DrawString(stringaNumero, font_testo, pennello, punto)
            ' Each brush is disposed inside the loop, and the Graphics only after every string is
            ' drawn.
            pennello.Dispose()
        Next
        grafico.Dispose()

    End Sub

    Public Sub p_sett_circ_pol_ret(ByVal x, ByVal y, ByVal raggio, ByVal spess, ByVal color, ByVal color_b, ByVal autoredr)


    End Sub



    Public Sub p_sett_circ4(ByVal x1, ByVal x2, ByVal x3, ByVal y1, ByVal y2, ByVal y3, ByVal raggio, ByVal spess, ByVal color, ByVal color_b, ByVal autoredr)


    End Sub


    ''' <summary>
    ''' Draws an open sector with its vertex at point 2 and its arms toward points 1 and 3. With
    ''' ang1 30 and ang2 120, the span is 90 and the start is -120.
    ''' </summary>
    Public Sub p_sett_ellittico_vuoto_2(ByVal x1, ByVal x2, ByVal x3, ByVal y1, ByVal y2, ByVal y3, ByVal raggio, ByVal spess, ByVal colore, ByVal contr)
        Dim ang1 = calc_ang_ass(x1, x2, y1, y2)
        Dim ang2 = calc_ang_ass(x3, x2, y3, y2)
        ' The bounding box is a square of side 2*raggio centred on the vertex. Radius 50 at
        ' (200,150) gives a box at (150,100), 100 by 100.
        Dim x_rett = x2 - raggio
        Dim y_rett = y2 - raggio
        Dim larg = raggio * 2
        Dim alt = raggio * 2
        Dim ampiezza = ang1
        Dim iniz_ang = ang2 - ang1





        ' These replace the values set above. ampiezza now holds the span ang2 - ang1, and
        ' iniz_ang the start angle -ang2: calc_ang_ass turns counterclockwise and the pie
        ' clockwise, so the pie runs from arm 2 back to arm 1.
        ampiezza = ang2 - ang1
        iniz_ang = -ang2


        prep_sett_ellittico_vuoto(x_rett, y_rett, larg, alt, iniz_ang, ampiezza, colore, spess, contr)

    End Sub

    Public Sub p_sett_circ3(ByVal centrox, ByVal centroy, ByVal raggio, ByVal spess, ByVal color, ByVal color_b, ByVal iniz_ang, ByVal fin_ang, ByVal autoredr)


    End Sub

    Public Sub colora_figura_ret(ByVal pix, ByVal piy, ByVal color, ByVal color_b, ByVal autoredr)

    End Sub

    ''' <summary>
    ''' Fills the point array on contr's surface with no outline, and the result is lost when contr
    ''' repaints.
    ''' </summary>
    Public Sub disegna_poligono_pieno(ByVal punti, ByVal colore, ByVal contr)
        Dim grafico = contr.CreateGraphics
        Dim pennello As New SolidBrush(colore)
        grafico.FillPolygon(pennello, punti)
        pennello.Dispose()
        grafico.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a regular polygon on MIA_BITMAP, then refreshes SourceControl so the change is
    ''' redrawn.
    ''' </summary>
    Public Sub crea_poligono_pieno_bmp(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)
        POL_REG_CX = cx
        POL_REG_CY = cy
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient

        Dim grafico As Graphics
        grafico = Graphics.FromImage(MIA_BITMAP)
        grafico.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias


        Dim center As New PointF(cx, cy)

        Dim num_lati As Integer = n_lati
        ' The vertex array holds exactly n_lati points.
        Dim vertici(num_lati - 1) As PointF

        Dim col_b As Color

        For k As Integer = 0 To num_lati - 1

            Dim orient_rad As Double = orient * Math.PI / 180
            ' Vertex 0 starts at -90 degrees, which points straight up because screen y grows
            ' downward, and each next vertex turns clockwise by 360/n_lati. With 4 sides and
            ' orient 0 the vertices are top, right, bottom and left, a diamond; orient 45 gives an
            ' axis-aligned square.
            Dim angle As Double = 2 * Math.PI * k / num_lati - Math.PI / 2 + orient_rad

            Dim x As Single = center.X + (raggio * Math.Cos(angle))
            Dim y As Single = center.Y + (raggio * Math.Sin(angle))

            vertici(k) = New PointF(x, y)

        Next

        ' The fill is drawn before the outline so the border pen lies over the fill edge.
        Using pennello As New SolidBrush(color_a)
            grafico.FillPolygon(pennello, vertici)
        End Using


        col_b = color_b

        Using penna As New Pen(col_b, spess)
            grafico.DrawPolygon(penna, vertici)
        End Using

        grafico.Dispose()
        MainForm.SourceControl.Refresh()
    End Sub

    ''' <summary>
    ''' Same geometry and globals as crea_poligono_pieno_bmp, but it draws straight onto
    ''' SourceControl, so the polygon is not kept when the control repaints.
    ''' </summary>
    Public Sub crea_poligono_pieno(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)
        POL_REG_CX = cx
        POL_REG_CY = cy
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient

        Dim grafico As Graphics
        grafico = MainForm.SourceControl.CreateGraphics
        grafico.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias


        Dim center As New PointF(cx, cy)

        Dim num_lati As Integer = n_lati
        Dim vertici(num_lati - 1) As PointF

        Dim col_b As Color

        For k As Integer = 0 To num_lati - 1

            Dim orient_rad As Double = orient * Math.PI / 180
            ' Same vertex placement as the bitmap version: the first vertex is at the top, and the
            ' rest turn clockwise by 360/n_lati plus orient.
            Dim angle As Double = 2 * Math.PI * k / num_lati - Math.PI / 2 + orient_rad

            Dim x As Single = center.X + (raggio * Math.Cos(angle))
            Dim y As Single = center.Y + (raggio * Math.Sin(angle))

            vertici(k) = New PointF(x, y)

        Next

        Using pennello As New SolidBrush(color_a)
            grafico.FillPolygon(pennello, vertici)
        End Using


        col_b = color_b

        Using penna As New Pen(col_b, spess)
            grafico.DrawPolygon(penna, vertici)
        End Using

        grafico.Dispose()
    End Sub

End Module
