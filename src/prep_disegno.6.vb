' Measures the direction of a point around a centre and decides whether a point lies inside an
' angular wedge, optionally limited to a radius. The wedge tests turn each ray into an absolute
' angle with calc_ang_ass, or with calc_ang_ass_nuova in the _nuova variant. They then measure how
' far the end ray and the test point lie from the start ray, adding a full turn to negative
' values. calc_ang_ass treats y as growing downward, so points above the centre get positive
' angles. calc_ang_ass_nuova applies Atan2 to the raw differences, so it gives the opposite sign
' in (-180, 180].
Partial Module prep_disegno


    ''' <summary>
    ''' Decides whether (x, y) lies in the smaller of the two angles formed at vertex (x2, y2) by
    ''' the rays towards (x1, y1) and (x3, y3).
    ''' </summary>
    Function val_p_int_ang(x1, x2, x3, y1, y2, y3, x, y)
        Dim pigreco = 3.14159265358979

        Dim ang1 = calc_ang_ass(x1, x2, y1, y2)
        Dim ang2 = calc_ang_ass(x3, x2, y3, y2)
        Dim ang3 = calc_ang_ass(x, x2, y, y2)
        ang1 = ang1 * pigreco / 180
        ang2 = ang2 * pigreco / 180
        ang3 = ang3 * pigreco / 180

        ' Both sweeps start at the first ray, go in the increasing direction and are brought into
        ' [0, 2π) so they can be compared directly.
        Dim fin_ang = ang2 - ang1
        Dim ang_p = ang3 - ang1
        If fin_ang < 0 Then
            fin_ang = fin_ang + (2 * pigreco)
        End If
        If ang_p < 0 Then
            ang_p = ang_p + (2 * pigreco)
        End If

        ' Below a half turn the wedge is the sweep itself; otherwise the opposite side is the
        ' smaller angle and the test is inverted. Example: rays at 0° and 270° give a 270° sweep,
        ' so a point at 300° is inside and one at 90° is not.
        If fin_ang < pigreco Then
            If ang_p < fin_ang Then
                val_p_int_ang = True
            End If
            If ang_p >= fin_ang Then
                val_p_int_ang = False
            End If
        End If
        If fin_ang >= pigreco Then
            If ang_p < fin_ang Then
                val_p_int_ang = False
            End If
            If ang_p >= fin_ang Then
                val_p_int_ang = True
            End If
        End If


    End Function
    ''' <summary>
    ''' Always uses the sweep from the first ray to the second, even past a half turn, and rejects
    ''' points farther than dist from the vertex.
    ''' </summary>
    Function val_p_int_ang3(x1, x2, x3, y1, y2, y3, x, y, dist)
        Dim pigreco = 3.14159265358979

        Dim ang1 = calc_ang_ass(x1, x2, y1, y2)
        Dim ang2 = calc_ang_ass(x3, x2, y3, y2)
        Dim ang3 = calc_ang_ass(x, x2, y, y2)
        ang1 = ang1 * pigreco / 180
        ang2 = ang2 * pigreco / 180
        ang3 = ang3 * pigreco / 180

        Dim fin_ang = ang2 - ang1
        Dim ang_p = ang3 - ang1
        If fin_ang < 0 Then
            fin_ang = fin_ang + (2 * pigreco)
        End If
        If ang_p < 0 Then
            ang_p = ang_p + (2 * pigreco)
        End If


        If ang_p < fin_ang Then
            val_p_int_ang3 = True
        End If
        If ang_p >= fin_ang Then
            val_p_int_ang3 = False
        End If

        Dim dx = x - x2
        Dim dy = y - y2
        Dim d = Math.Sqrt(dx ^ 2 + dy ^ 2)
        ' A point at exactly dist is still accepted.
        If d > dist Then val_p_int_ang3 = False


    End Function

    ''' <summary>
    ''' Applies the half-turn rule of val_p_int_ang to start and end angles given in degrees around
    ''' (centrox, centroy), then applies the dist limit.
    ''' </summary>
    Function val_p_int_ang2(centrox, centroy, iniz_ang, fin_ang, x, y, dist)
        Dim p = MainForm.SourceControl
        pigreco = 3.14159265358979

        Dim ang3 = calc_ang_ass(x, centrox, y, centroy)

        Dim ang1 = iniz_ang * pigreco / 180
        Dim ang2 = fin_ang * pigreco / 180

        ang3 = ang3 * pigreco / 180

        Dim fin_ang_test = ang2 - ang1
        Dim ang_p = ang3 - ang1
        If fin_ang_test < 0 Then
            fin_ang_test = fin_ang_test + (2 * pigreco)
        End If
        If ang_p < 0 Then
            ang_p = ang_p + (2 * pigreco)
        End If

        If fin_ang_test < pigreco Then
            If ang_p < fin_ang_test Then
                val_p_int_ang2 = True
            End If
            If ang_p >= fin_ang_test Then
                val_p_int_ang2 = False
            End If
        End If
        If fin_ang_test >= pigreco Then
            If ang_p < fin_ang_test Then
                val_p_int_ang2 = False
            End If
            If ang_p >= fin_ang_test Then
                val_p_int_ang2 = True
            End If
        End If

        Dim dx = x - centrox
        Dim dy = y - centroy
        Dim d = Math.Sqrt(dx ^ 2 + dy ^ 2)
        If d > dist Then val_p_int_ang2 = False
    End Function

    Function val_p_int_ang2_nuova(centrox, centroy, iniz_ang, amp, x, y, dist)
        Dim p = MainForm.SourceControl
        pigreco = 3.14159265358979
        ' Adding 360 to negative results maps them to [0, 360), so -90 becomes 270.
        Dim ang3 = calc_ang_ass_nuova(x, centrox, y, centroy)
        Dim fin_ang = iniz_ang + amp



        If ang3 < 0 Then ang3 = ang3 + 360

        ' esito becomes 1 only when the point is strictly between the two angles, so a point on
        ' either boundary ray is outside.
        Dim esito As Single
        ' iniz_ang and fin_ang are not wrapped, so iniz_ang 300 with amp 90 matches only 300° to
        ' 360°.
        If (ang3 < fin_ang) And (ang3 > iniz_ang) Then
            esito = 1
        End If
        ' Outside the angle the result is never assigned, so the function returns Nothing rather
        ' than False.
        If esito = 1 Then
            val_p_int_ang2_nuova = True
        End If

        Dim dx = x - centrox
        Dim dy = y - centroy
        Dim d = Math.Sqrt(dx ^ 2 + dy ^ 2)
        ' Distance is checked only for points already inside the angle, turning True into False.
        If (d > dist) And (esito = 1) Then val_p_int_ang2_nuova = False
    End Function

    ''' <summary>
    ''' Gives the angle in degrees from ray p2→p1 to ray p2→p3, in calc_ang_ass's direction, in [0,
    ''' 360). Example: ray angles 300 and 30 give 30 + 360 − 300 = 90.
    ''' </summary>
    Function calcola_ang(x1, x2, x3, y1, y2, y3)
        Dim pigreco = 3.14159265358979
        Dim ang1 = calc_ang_ass(x1, x2, y1, y2)
        Dim ang2 = calc_ang_ass(x3, x2, y3, y2)
        If ang2 < ang1 Then ang2 = ang2 + 360
        calcola_ang = ang2 - ang1
    End Function


    ''' <summary>
    ''' Int drops the fraction, so (0,0) to (3,5) gives 5 instead of about 5.83.
    ''' </summary>
    Function calc_dist_a_b(ax, ay, bx, by)
        calc_dist_a_b = Int(Math.Sqrt((bx - ax) ^ 2 + (by - ay) ^ 2))
    End Function


    ''' <summary>
    ''' Returns 90 minus calc_ang_ass's angle, wrapped into [0, 360), measuring from straight up and
    ''' turning the other way. A point to the right gives 90, below gives 180.
    ''' </summary>
    Function calc_ang_ass2(p1x, p2x, p1y, p2y)
        Dim pigreco = 3.14159265358979
        Dim ang_acuto
        If (p1x - p2x) <> 0 Then
            ang_acuto = Math.Atan(Math.Abs(p1y - p2y) / Math.Abs(p1x - p2x))
        Else
            ' Dividing by a tiny number instead of zero gives an acute angle of almost 90° for a
            ' vertical pair. Coincident points give 0.
            ang_acuto = Math.Atan(Math.Abs(p1y - p2y) / 0.000000001)
        End If
        Dim ang_rad

        If p1x - p2x >= 0 And p1y - p2y <= 0 Then ang_rad = ang_acuto
        If p1x - p2x < 0 And p1y - p2y <= 0 Then ang_rad = pigreco / 2 + (pigreco / 2 - ang_acuto)
        If p1x - p2x < 0 And p1y - p2y > 0 Then ang_rad = pigreco + ang_acuto
        If p1x - p2x >= 0 And p1y - p2y > 0 Then ang_rad = pigreco / 2 * 3 + (pigreco / 2 - ang_acuto)

        Dim ang = ang_rad * 180 / pigreco
        Dim ang2 = 90 - ang
        If ang2 < 0 Then ang2 = ang2 + 360
        calc_ang_ass2 = ang2
    End Function


    Function calc_ang_ass(p1x, p2x, p1y, p2y)
        Dim pigreco = 3.14159265358979
        Dim ang_acuto
        If (p1x - p2x) <> 0 Then
            ang_acuto = Math.Atan(Math.Abs(p1y - p2y) / Math.Abs(p1x - p2x))
        Else
            ang_acuto = Math.Atan(Math.Abs(p1y - p2y) / 0.000000001)
        End If
        Dim ang_rad

        ' With y growing downward, up-right keeps the acute angle, up-left gives 180 minus it,
        ' down-left 180 plus it, and down-right 360 minus it. Example: p1 − p2 = (−3, 3) gives 45°
        ' acute and a result of 225°.
        If p1x - p2x >= 0 And p1y - p2y <= 0 Then ang_rad = ang_acuto
        If p1x - p2x < 0 And p1y - p2y <= 0 Then ang_rad = pigreco / 2 + (pigreco / 2 - ang_acuto)
        If p1x - p2x < 0 And p1y - p2y > 0 Then ang_rad = pigreco + ang_acuto
        If p1x - p2x >= 0 And p1y - p2y > 0 Then ang_rad = pigreco / 2 * 3 + (pigreco / 2 - ang_acuto)

        Dim ang = ang_rad * 180 / pigreco
        calc_ang_ass = ang
    End Function


    Function calc_ang_ass_nuova(p1x, p2x, p1y, p2y)
        Dim x2, y2, x1, y1 As Double
        x2 = p2x
        y2 = p2y
        x1 = p1x
        y1 = p1y
        Dim Dx, Dy As Double
        Dim angolo As Double
        Dx = x1 - x2
        Dy = y1 - y2
        ' No axis is flipped here: p1 − p2 = (0, −5) gives −90, where calc_ang_ass gives about 90.
        angolo = Math.Atan2(Dy, Dx) * (180 / Math.PI)
        calc_ang_ass_nuova = angolo
    End Function


End Module
