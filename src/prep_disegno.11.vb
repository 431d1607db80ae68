' Classifies the figure built from the clicked points in CLICCX and CLICCY as a common
' quadrilateral, trapezoid, parallelogram or rectangle, with each test returning True or False.
' Every classifier first requires val_fig_polig to accept the shape, using the distance tolerance
' multiplied by Scale, and requires N_PUNTI - 1 to equal 4. val_lati_paralleli supplies the
' parallel checks on the opposite sides, and the parallelogram and rectangle tests also read
' vertex angles from calc_fig_ang.
Partial Module prep_disegno

    Public Function val_fig_quadr_comune(ByVal dx_dist, ByVal dx_gr)

        Dim r_val
        Dim quad = val_fig_polig(dx_dist * Scale)
        Dim numlati = N_PUNTI - 1

        Dim clX = CLICCX
        Dim clY = CLICCY

        ' Sides run between consecutive points, so indices 0 to 4 are read: the first call
        ' compares side 0-1 with side 2-3, and the second compares side 1-2 with side 3-4.
        Dim l1l3 = val_lati_paralleli(clX(0), clY(0), clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), dx_gr)
        Dim l2l4 = val_lati_paralleli(clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), clX(4), clY(4), dx_gr)

        ' Common means that neither pair of opposite sides is parallel within dx_gr.
        If quad = True Then
            If numlati = 4 Then
                If l1l3 = False Then
                    If l2l4 = False Then
                        r_val = True
                    End If
                End If
            End If
        End If

        If r_val = True Then val_fig_quadr_comune = True
        If r_val <> True Then val_fig_quadr_comune = False
    End Function
    Public Function val_lati_paralleli(ByVal x1, ByVal y1, ByVal x2, ByVal y2, ByVal x3, ByVal y3, ByVal x4, ByVal y4, ByVal dx)

        Dim r_val
        Dim a1 = calc_ang_ass(x1, x2, y1, y2)
        Dim a2 = calc_ang_ass(x3, x4, y3, y4)

        ' Sides count as parallel when their directions match within dx or point opposite ways.
        ' For a1 = 10, a2 = 189 and dx = 2, the first test gives 179, and the second gives |179 -
        ' 180| = 1, so the result is True.
        If Math.Abs(a1 - a2) < dx Then r_val = True
        If r_val <> True Then
            If Math.Abs(Math.Abs(a1 - a2) - 180) < dx Then r_val = True
        End If

        If r_val = True Then val_lati_paralleli = True
        If r_val <> True Then val_lati_paralleli = False

    End Function
    Public Function val_fig_trap_comune(ByVal dx_dist, ByVal dx_gr)

        Dim r_val
        Dim quad = val_fig_polig(dx_dist * Scale)
        Dim numlati = N_PUNTI - 1

        Dim clX = CLICCX
        Dim clY = CLICCY

        Dim l1l3 = val_lati_paralleli(clX(0), clY(0), clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), dx_gr)
        Dim l2l4 = val_lati_paralleli(clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), clX(4), clY(4), dx_gr)


        ' These three lines act as an exclusive or: exactly one parallel pair makes a trapezoid,
        ' so a figure with both pairs parallel is rejected.
        If l1l3 = True Or l2l4 = True Then r_val = True
        If l1l3 = True And l2l4 = True Then r_val = False
        If l1l3 = False And l2l4 = False Then r_val = False

        Dim esito
        If quad = True Then
            If numlati = 4 Then
                If r_val = True Then
                    esito = True
                End If
            End If
        End If

        If esito = True Then val_fig_trap_comune = True
        If esito <> True Then val_fig_trap_comune = False
    End Function
    Public Function val_fig_parall_comune(ByVal dx_dist, ByVal dx_gr)

        Dim r_val
        Dim quad = val_fig_polig(dx_dist * Scale)
        Dim ang = calc_fig_ang()
        Dim numlati = N_PUNTI - 1

        Dim clX = CLICCX
        Dim clY = CLICCY

        Dim l1l3 = val_lati_paralleli(clX(0), clY(0), clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), dx_gr)
        Dim l2l4 = val_lati_paralleli(clX(1), clY(1), clX(2), clY(2), clX(3), clY(3), clX(4), clY(4), dx_gr)


        ' The first angle must differ from both 90 and 270 by at least dx_gr, which keeps
        ' right-angled figures out. With dx_gr = 5, ang(0) = 268 passes the 90 test but is reset
        ' by the 270 test.
        If Math.Abs(ang(0) - 90) > dx_gr Then r_val = True
        If r_val = True Then
            If Math.Abs(ang(0) - 270) < dx_gr Then r_val = False
        End If

        Dim esito
        If quad = True Then
            If numlati = 4 Then
                If l1l3 = True Then
                    If l2l4 = True Then
                        If r_val = True Then
                            esito = True
                        End If
                    End If
                End If
            End If
        End If


        If esito = True Then val_fig_parall_comune = True
        If esito <> True Then val_fig_parall_comune = False
    End Function

    Public Function val_fig_rett_comune(ByVal dx_dist, ByVal dx_gr, ByVal dx_lung)

        Dim r_val
        Dim quad = val_fig_polig(dx_dist * Scale)
        Dim ang = calc_fig_ang()
        Dim numlati = N_PUNTI - 1

        ' Three angles must be all near 90 or all near 270; a mixed set fails both blocks.
        If Math.Abs(ang(0) - 90) < dx_gr Then
            If Math.Abs(ang(1) - 90) < dx_gr Then
                If Math.Abs(ang(2) - 90) < dx_gr Then
                    r_val = True
                End If
            End If
        End If


        If r_val <> True Then
            If Math.Abs(ang(0) - 270) < dx_gr Then
                If Math.Abs(ang(1) - 270) < dx_gr Then
                    If Math.Abs(ang(2) - 270) < dx_gr Then
                        r_val = True
                    End If
                End If
            End If
        End If

        ' Lengths are truncated by Int, and adjacent sides must differ by more than dx_lung, so
        ' squares are excluded. For 100.7 and 98.2, the lengths become 100 and 98, and with
        ' dx_lung = 3 the figure is not a rectangle.
        Dim d0 = Int(Math.Sqrt(((CLICCX(1) - CLICCX(0)) ^ 2) + ((CLICCY(1) - CLICCY(0)) ^ 2)))
        Dim d1 = Int(Math.Sqrt(((CLICCX(2) - CLICCX(1)) ^ 2) + ((CLICCY(2) - CLICCY(1)) ^ 2)))

        Dim esito
        If quad = True Then
            If numlati = 4 Then
                If r_val = True Then
                    If Math.Abs(d0 - d1) > dx_lung Then
                        esito = True
                    End If
                End If
            End If
        End If


        If esito = True Then val_fig_rett_comune = True
        If esito <> True Then val_fig_rett_comune = False
    End Function

End Module
