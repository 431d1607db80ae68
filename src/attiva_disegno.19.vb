' Runs three interactive drawing exercises on MainForm as step machines keyed by the shared
' sotto_es value, with each call handling one event. Step 1 stores the call's arguments in module
' fields and prepares the controls. Step 2 reads the pending event through memorizza, checks the
' user's clicks or arrow keys against a target, and calls esatto or errore. Later steps wait for
' ok or inizio and then call p_inizio or fine. The first exercise asks the user to click every
' grid point; the other two move or rotate the regular polygon described by the POL_REG_ globals
' and redraw it with crea_poligono_pieno. The fields carry state between calls, so step 1 must run
' before step 2.
Partial Module attiva_disegno

    ''' <summary>
    ''' Grid coordinates, fill colour, dot diameter, scroll value and click tolerance given to
    ''' att_punti_ret_ok1 at step 1. They are kept here because later calls arrive without them.
    ''' </summary>
    Private PointXs3 As Object
    Private PointYs3 As Object
    Private ColorA2 As Object
    Private Thickness4 As Object
    Private ScrollValue3 As Object
    Private Tolerance3 As Object
    Private FormRef As Object
    ''' <summary>
    ''' Number of step-2 mousedown events that hit at least one point. It is reset to 0 at step 1.
    ''' </summary>
    Private HitCount3 As Object
    ''' <summary>
    ''' Pixel positions of the grid points. A point that has been hit is set to -1, so later clicks
    ''' at its old spot no longer match it.
    ''' </summary>
    Private ScreenXs As Object
    Private ScreenYs As Object
    ''' <summary>
    ''' Target net step counts, pixel step and scroll value for the translation exercise, stored at
    ''' its step 1.
    ''' </summary>
    Private OrigX As Object
    Private OrigY As Object
    Private StepInput As Object
    Private ScrollRef As Object
    Private FormPanel As Object
    Private CenterX2 As Object
    Private CenterY2 As Object
    Private ColorB2 As Object
    ''' <summary>
    ''' Target angle, angle step and scroll value for the rotation exercise, stored at its step 1.
    ''' </summary>
    Private AngleInput As Object
    Private VertInput As Object
    Private DxInput As Object
    Private ScrollInput As Object
    Private PanelRotate As Object
    Private RotCenterX As Object
    Private RotCenterY As Object
    Private RotColorB As Object

    ''' <summary>
    ''' Click-the-points exercise. x and y are matched arrays of grid coordinates, dx is the click
    ''' tolerance in pixels, and spess is the dot diameter. Each call acts according to sotto_es.
    ''' </summary>
    Public Sub att_punti_ret_ok1(Optional ByVal x As Object = Nothing, Optional ByVal y As Object = Nothing, Optional ByVal dx As Object = Nothing, Optional ByVal color_a As Object = Nothing, Optional ByVal spess As Object = Nothing, Optional ByVal scroll As Object = Nothing)


        'ritocchi visivi autom
        Dim colpito As Object , st_y As Object
        Dim ril_puntox As Object , ril_puntoy As Object , st_xold As Object , st_yold As Object
        Dim gr As Graphics


        ' Step 1 runs once to set up, and its values must be in the fields before any mousedown is
        ' handled.
        If sotto_es = 1 Then

            PointXs3 = x : PointYs3 = y : ColorA2 = color_a : Thickness4 = spess : Tolerance3 = dx : ScrollValue3 = scroll


            FormRef = MainForm

            HitCount3 = 0

            Rem memorizzazione dei punti già disegnati

            Dim max As Object
            ' UBound gives the last index, so with three points max is 2 and the loop covers
            ' indexes 0 to 2.
            max = UBound(PointXs3)

            ScreenXs = PointXs3
            ScreenYs = PointYs3
            For LoopIndex = 0 To max
                ' Example: RETICOLO_X = 100, RETICOLO_LARG_C = 20, point 3, Scale = 1, spess = 8
                ' gives (100 + 60) * 1 - 2 = 158.
                ScreenXs(LoopIndex) = ((RETICOLO_X + (PointXs3(LoopIndex) * RETICOLO_LARG_C)) * Scale) - (spess / 4)
                ' Grid y grows upward but screen y grows downward, hence the subtraction from
                ' RETICOLO_Y.
                ScreenYs(LoopIndex) = ((RETICOLO_Y - (PointYs3(LoopIndex) * RETICOLO_ALT_C)) * FontScale) - (spess / 4)
            Next LoopIndex

            ' Shows and focuses ok, and blanks and disables inizio, so the user's next input is
            ' clicks or ok.
            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            MainForm.ok.Focus()
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2
        ElseIf sotto_es = 2 Then '---------------------------interventi grafici di modifica 
            Dim chi, cosa As Object
            Dim comp_p_x As Object, comp_p_y As Object, t_pm As Object

            ' memorizza returns a different part of the last recorded event depending on which
            ' optional argument is True: here the control name, the event kind, and the pointer x
            ' and y.
            chi = memorizza(,,,,,,,,,,, True)
            cosa = memorizza(,,,,,,,,,,,,, True)
            comp_p_x = memorizza(,,,,,,,,, True)
            comp_p_y = memorizza(,,,,,,,,,, True)

            If chi = "form" Then
                If cosa = "mousedown" Then
                    Dim max As Object
                    max = UBound(PointXs3)
                    ' A point matches when it is strictly within Tolerance3 on both axes. With
                    ' tolerance 5, a click at x 160 matches a point at 158 but not one at 153. If
                    ' several points match, st_xold and st_yold keep the last one.
                    For LoopIndex = 0 To max
                        Rem scelgo il punto più vicino 
                        If Math.Abs(comp_p_x - ScreenXs(LoopIndex)) < Tolerance3 Then
                            If Math.Abs(comp_p_y - ScreenYs(LoopIndex)) < Tolerance3 Then

                                colpito = True
                                st_xold = ScreenXs(LoopIndex) : st_yold = ScreenYs(LoopIndex)


                                ' Marks the point as used, so another click at the same place is
                                ' not counted again.
                                ScreenXs(LoopIndex) = -1
                                ScreenYs(LoopIndex) = -1
                            End If
                        End If
                    Next LoopIndex
                    gr = MainForm.CreateGraphics
                    Dim pennello As New SolidBrush(ColorA2)

                    ' colpito stays Nothing when nothing was hit, and that also takes this branch.
                    If colpito <> True Then
                        errore()

                    End If
                    If colpito = True Then
                        ' Draws the dot at the hit point's old pixel position, with width and
                        ' height Thickness4.
                        gr.FillEllipse(pennello, CInt(st_xold), CInt(st_yold), Thickness4, Thickness4)
                        esatto()

                        ' Counts clicks, not points: one click that hits two points adds only 1.
                        HitCount3 += 1

                    End If
                    pennello.Dispose()
                    gr.Dispose()

                    ' Step 3 is reached when the hit count equals the number of points, for
                    ' example 4 when the indexes run from 0 to 3.
                    If HitCount3 = UBound(PointXs3) + 1 Then

                        t_pm = True

                    End If

                    If t_pm = True Then


                        sotto_es = 3
                    End If
                End If
            End If
            ' Pressing ok while step 2 is still running reports an error.
            If chi = "ok" Then
                errore()

            End If
        ElseIf sotto_es = 3 Then
            Dim chi As Object
            chi = memorizza(,,,,,,,,,,, True)
            ' In step 3, ok moves on through p_inizio(4, True). In step 4, inizio ends the
            ' exercise through fine.
            If chi = "ok" Then
                p_inizio(4, True)
            End If
        ElseIf sotto_es = 4 Then
            Dim chi As Object
            chi = memorizza(,,,,,,,,,,, True)
            If chi = "inizio" Then
                fine()
            End If

        End If


    End Sub

    ''' <summary>
    ''' The body is empty, so calling it has no effect.
    ''' </summary>
    Sub att_trasl_pol_reg_ret_ok_VECCHIA(ByVal orizz As Object, ByVal vert As Object, ByVal color As Object, ByVal dx As Object, ByVal autoredr As Object, ByVal scroll As Object)

    End Sub

    ''' <summary>
    ''' Translation exercise: the user moves the polygon with the arrow keys and presses Enter.
    ''' Success needs net horizontal steps equal to orizz and net vertical steps, counted as
    ''' positive upward, equal to vert.
    ''' </summary>
    Sub att_trasl_pol_reg_ret_ok(ByVal orizz As Object, ByVal vert As Object, ByVal dx As Object, ByVal scroll As Object)
        Dim st_i As Object '-------------------
        st_i = sotto_es
        If sotto_es = 1 Then


            OrigX = orizz : OrigY = vert : StepInput = dx : ScrollRef = scroll

            ' Keeps the drawing panel and the polygon's starting centre and second colour from
            ' step 1.
            FormPanel = MainForm.SourceControl
            ColorB2 = POL_REG_COLOR_B
            CenterX2 = POL_REG_CX : CenterY2 = POL_REG_CY

            ' Places text box t at 700 scaled units and focuses it, because step 2 reacts only to
            ' keydown events from t.
            MainForm.t.Top = (700) * Scale
            MainForm.t.Visible = True
            MainForm.t.Enabled = True
            MainForm.t.Focus()
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2
        ElseIf sotto_es = 2 Then

            Dim chi As Object, cosa As Object, quale As Object
            Dim tasto As Object, t_ok As Object

            chi = memorizza(,,,,,,,,,,, True)
            cosa = memorizza(,,,,,,,,,,,,, True)
            quale = memorizza(,,,,,,,, True)
            tasto = memorizza(,,,,,,,,,,,,,,, True)

            Dim st_cx As Object, st_cy As Object, st_solo_x As Object, st_solo_y As Object

            Dim st_color_a As Object , st_color_b As Object , st_spess As Object , st_raggio As Object , st_lati As Object , st_angolo As Object

            ' Each event starts from the current POL_REG_ globals, so every move is taken from
            ' whatever centre they hold at that moment.
            st_cx = POL_REG_CX : st_cy = POL_REG_CY : st_color_a = POL_REG_COLOR_A: st_color_b = POL_REG_COLOR_B: st_spess = POL_REG_SPESS: st_raggio = POL_REG_RAGGIO: st_lati = POL_REG_LATI: st_angolo = POL_REG_ORIENT

            If chi = "t" Then
                If cosa = "keydown" Then
                    ' Clears the panel background and repaints it before the polygon is drawn
                    ' again.
                    FormPanel.backcolor = Color.Transparent
                    FormPanel.refresh()

                    ' Horizontal moves scale with Scale and vertical moves with FontScale. Cont1
                    ' and cont2 count net steps, and this method never resets them. Down lowers
                    ' cont2 because screen y grows downward.
                    If tasto = Keys.Right Then '39 CHR(vbKeyRight) DX
                        st_cx += (StepInput * Scale)
                        Cont1 += 1
                    End If
                    If tasto = Keys.Left Then '37 CHR(vbKeyLeft) sx
                        st_cx -= (StepInput * Scale)
                        Cont1 -= 1
                    End If
                    If tasto = Keys.Down Then '40 CHR(vbKeyDown) basso
                        st_cy += (StepInput * FontScale)
                        cont2 -= 1
                    End If
                    If tasto = Keys.Up Then '38 CHR(vbKeyUp) alto
                        st_cy -= (StepInput * FontScale)
                        cont2 += 1
                    End If
                    ' Runs on every keydown, Enter included, so Enter redraws at the unmoved
                    ' centre.
                    crea_poligono_pieno(st_cx, st_cy, st_color_b, st_color_a, st_spess, st_raggio, st_lati, st_angolo)

                    If tasto = Keys.Enter Then 'invio

                        ' Example: with both counters starting at 0, orizz 3 and vert -2 pass
                        ' after three Right and two Down presses, whatever the pixel step.
                        If OrigX = Cont1 And OrigY = cont2 Then

                            t_ok = True


                        End If
                        If t_ok <> True Then
                            errore()

                        End If
                        If t_ok = True Then
                            esatto()
                            p_inizio(3, ScrollRef)

                        End If
                    End If
                End If
            End If
        ElseIf sotto_es = 3 Then
            Dim chi As Object
            chi = memorizza(,,,,,,,,,,, True)
            ' Step 3 waits for inizio and then calls fine.
            If chi = "inizio" Then
                fine()
            End If
        End If



    End Sub

    ''' <summary>
    ''' Rotation exercise: Right and Left turn the polygon by dx, and Enter checks the orientation
    ''' against ang.
    ''' </summary>
    Sub att_rotaz_pol_reg_ret_ok(ByVal ang As Object, ByVal vert As Object, ByVal dx As Object, ByVal scroll As Object)
        Dim st_i As Object '-------------------
        st_i = sotto_es
        If sotto_es = 1 Then


            AngleInput = ang : VertInput = vert : DxInput = dx : ScrollInput = scroll

            PanelRotate = MainForm.SourceControl
            RotColorB = POL_REG_COLOR_B
            RotCenterX = POL_REG_CX : RotCenterY = POL_REG_CY

            MainForm.t.Top = (700) * Scale
            MainForm.t.Visible = True
            MainForm.t.Enabled = True
            MainForm.t.Focus()
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2
        ElseIf sotto_es = 2 Then

            Dim chi As Object, cosa As Object, quale As Object
            Dim tasto As Object, t_ok As Object

            chi = memorizza(,,,,,,,,,,, True)
            cosa = memorizza(,,,,,,,,,,,,, True)
            quale = memorizza(,,,,,,,, True)
            tasto = memorizza(,,,,,,,,,,,,,,, True)

            Dim st_cx As Object, st_cy As Object, st_solo_x As Object, st_solo_y As Object

            Dim st_color_a As Object , st_color_b As Object , st_spess As Object , st_raggio As Object , st_lati As Object , st_angolo As Object

            ' st_angolo starts from POL_REG_ORIENT on every event rather than from a running total
            ' kept here.
            st_cx = POL_REG_CX : st_cy = POL_REG_CY : st_color_a = POL_REG_COLOR_A : st_color_b = POL_REG_COLOR_B: st_spess = POL_REG_SPESS: st_raggio = POL_REG_RAGGIO: st_lati = POL_REG_LATI: st_angolo = POL_REG_ORIENT

            If chi = "t" Then
                If cosa = "keydown" Then
                    PanelRotate.backcolor = Color.Transparent
                    PanelRotate.refresh()

                    If tasto = Keys.Right Then '39 CHR(vbKeyRight) DX
                        ' Only the angle changes. Cont1 is still counted, but the Enter check does
                        ' not use it.
                        st_angolo += DxInput
                        Cont1 += 1
                    End If
                    If tasto = Keys.Left Then '37 CHR(vbKeyLeft) sx
                        st_angolo -= DxInput
                        Cont1 -= 1
                    End If

                    crea_poligono_pieno(st_cx, st_cy, st_color_a, st_color_b, st_spess, st_raggio, st_lati, st_angolo)

                    If tasto = Keys.Enter Then 'invio

                        ' On Enter no arrow branch runs, so st_angolo equals POL_REG_ORIENT and
                        ' the test compares ang with that global. For example, it passes when ang
                        ' is 30 and POL_REG_ORIENT is 30.
                        If AngleInput = st_angolo Then
                            t_ok = True
                        End If
                        If t_ok <> True Then
                            errore()

                        End If
                        If t_ok = True Then
                            esatto()
                            p_inizio(3, ScrollInput)

                        End If
                    End If
                End If
            End If
        ElseIf sotto_es = 3 Then
            Dim chi As Object
            chi = memorizza(,,,,,,,,,,, True)
            If chi = "inizio" Then
                fine()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The body is empty, so calling it has no effect.
    ''' </summary>
    Sub att_misura_segm(ByVal lung As Object, ByVal dx As Object, ByVal spess As Object, ByVal car As Object, ByVal color_lin As Object, ByVal color_txt As Object, ByVal coeff As Object, ByVal scroll As Object)


    End Sub


End Module
