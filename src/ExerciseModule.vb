''' <summary>
''' Builds and runs a sequence of fraction exercises: mixed numbers, tenths, decimals and circles
''' split into ten sectors. ritorno reads esercx, updates the remaining-exercise counter and calls
''' the matching esercizioNN routine. Each routine branches on CurrentExercise and sotto_es. On the
''' first step, when memorizza returns "inizio", the routine clears the screen, shows the
''' instruction, draws the cards or circles and registers the expected answers with
''' att_scrivi_tab_t_3, att_scrivi_tab_t_3b or att_cerchi_sett. On later steps it calls the same
''' routine with all-zero arguments. prep_int resets the shared counters before the first screen is
''' prepared.
''' </summary>
Module ExerciseModule
    Private Sub esercizio01()
        ' Only CurrentExercise 1 has content here, so any other value leaves the routine without
        ' drawing anything.
        Select Case CurrentExercise
            Case 1
                ' sotto_es 1 builds the screen and registers the answers, while any higher step
                ' hands control back to the answer routine registered at step 1.
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio", so calling the routine
                        ' again in another state does not redraw the cards or register the answers
                        ' a second time.
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            ' scarica_es runs before anything is drawn, so the new cards and
                            ' labels start from a cleared screen instead of stacking on the
                            ' previous exercise.
                            scarica_es()
                            Dim txt As String = "Riscrivi nei cartellini gialli, sotto forma di numero decimale, il numero misto che è scritto nei cartellini azzurri. Osserva l'esempio del primo cartellino."
                            prep_cons.p_cons8(txt, 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            Dim x, y, ta, txr, tax, tay, st, sf, ci, cf, ct, cfg, ns As Object

                            ' The loops below run to UBound(ox), so ns and, further down, sting
                            ' must have at least as many entries as calc_posx returns positions.
                            Dim ox As Object = calc_posx(65, 300, 4, 2)
                            Dim oy As Object = calc_posy(124, 120, 4, 2)
                            ' Each cyan card shows ns(b) over tay = 10, and the whole part comes
                            ' from sting(b) drawn beside it. For b = 0 that gives " 2  e" with
                            ' 4/10, which reads as 2,4.
                            ns = New Integer() {4, 2, 6, 8, 2, 1, 1, 7}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 40 : txr = 30 : tax = ns(b) : tay = 10
                                ci = Color.Cyan : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : ct = Color.Black
                                p_fraz_t7_2(x, y, ta, txr, tax, tay, ci, cf, ct)
                            Next b
                            ' The controls of this first batch are addressed as t7_t 1 to 16. They
                            ' are raised above the drawing, centred (textalign 2) and stripped of
                            ' borders so the digits sit cleanly on the coloured card.
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).bringtofront()
                            Next LoopIndex
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).textalign = 2
                            Next LoopIndex
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).borderstyle = 0
                            Next LoopIndex
                            For LoopIndex = 1 To 8
                                LineLabels(LoopIndex).bringtofront()
                            Next LoopIndex
                            ox = calc_posx(10, 300, 4, 2)
                            oy = calc_posy(120, 120, 4, 2)
                            ' These are the whole parts of the mixed numbers, one per card,
                            ' matching the ns numerators by index.
                            Dim sting = New String() {" 2  e", " 1  e", " 0  e", " 3  e", " 0  e", " 2  e", " 3  e", " 1  e"}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 70 : txr = 110 : tax = sting(b)
                                ci = Color.Cyan : cf = Color.Cyan : ct = 18 : cfg = Color.Black
                                p_misto_l2(x, y, ta, txr, tax, ci, cf, ct, cfg)
                            Next b
                            ' p_t4 takes one-element arrays for colour, font, width and height,
                            ' while st has one entry per card. Only the first card is prefilled
                            ' with "2,4", the worked example from the instruction.
                            ct = New Color() {Color.Black}
                            cf = New Font() {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            x = New Integer() {80}
                            ta = New Integer() {50}
                            ox = calc_posx(150, 300, 4, 2)
                            oy = calc_posy(130, 120, 4, 2)
                            ci = New Color() {Color.Yellow}
                            st = New String() {"2,4", "", "", "", "", "", "", ""}
                            p_t4(ta, x, st, ox, oy, ci, ct, cf)

                            ' The expected answers cover yellow cards 2 to 8 of t4_t, skipping
                            ' card 1, which already holds the example. For b = 1, " 1  e" with
                            ' 2/10 gives "1,2", and for b = 2, " 0  e" with 6/10 gives "0,6".
                            Dim si = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim sti = New String() {"1,2", "0,6", "3,8", "0,2", "2,1", "3,1", "1,7"}
                            att_scrivi_tab_t_3(sti, si, t4_t, True)

                        End If
                    ' Later steps call the checker with zeros for every argument, so it works only
                    ' from the state registered at step 1.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    Private Sub esercizio02()
        Select Case CurrentExercise
            ' The eight cases match the eight entries of every Choose list below, so Choose always
            ' gets an index it can resolve.
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            scarica_es()

                            Dim txt As String
                            ' Exercise 1 gets the full instruction, and the later exercises get
                            ' only the short reminder.
                            If CurrentExercise = 1 Then txt = "Colora la quantità indicata dal numero frazionario che vedi nel cartellino e poi premi 'Invio'."
                            If CurrentExercise > 1 Then txt = "Colora la quantità indicata dal numero frazionario."
                            prep_cons.p_cons8(txt, 90, 14, 12, 9, True, prep_testo.spieg_cerchi_sett, 1)




                            ' The white sheet is drawn and SourceControl is refreshed straight
                            ' away, so the circles drawn next are painted over the sheet and not
                            ' erased by a later repaint.
                            p_foglio_dis_6(400, 560, 0, 90, Color.White, True)
                            MainForm.SourceControl.Refresh()

                            ' Four empty circles of ten sectors each, radius 50, at the same
                            ' centres later passed to att_cerchi_sett. The final 0 leaves every
                            ' sector unfilled for the pupil to colour.
                            p_cerchio_sett_2(140, 100, 50, 10, 0)
                            p_cerchio_sett_2(420, 100, 50, 10, 0)
                            p_cerchio_sett_2(140, 280, 50, 10, 0)
                            p_cerchio_sett_2(420, 280, 50, 10, 0)
                            Dim ta, tai, ti1, ti2, ct, cs, tas, ta2, ci, cfg As Object
                            ' Choose is 1-based, so CurrentExercise 4 selects "29". The yellow
                            ' card then shows 29 over 10 (ct), meaning 29 tenths spread over the
                            ' four circles.
                            ta = 302 : tai = 514 : ta2 = 40 : tas = 30 : ti1 = Choose(CurrentExercise, "17", "5", "13", "29", "33", "3", "11", "39")
                            ti2 = ti1 : ct = 10 : ci = Color.Yellow : cs = New Font("arial", 18 * FontScale, FontStyle.Bold) : cfg = Color.Black
                            p_fraz_t7(ta, tai, ta2, tas, ti2, ct, ci, cs, cfg)


                            Dim ta1, ta2d, id1, id2, ct1, ct2 As Object
                            ' id2 repeats the card numerators as integers in the same order, so
                            ' the sector count checked for each exercise equals the number shown
                            ' on the card. id1 is 10 in every case, matching the ten sectors per
                            ' circle.
                            ta1 = New Integer() {140, 420, 140, 420} : ta2d = New Integer() {100, 100, 280, 280} : tas = 50 : id1 = Choose(CurrentExercise, 10, 10, 10, 10, 10, 10, 10, 10) : id2 = Choose(CurrentExercise, 17, 5, 13, 29, 33, 3, 11, 39) : ct1 = 0 : ct2 = True
                            att_cerchi_sett(ta1, ta2d, tas, id1, id2, ct1, ct2)


                        End If
                    ' Later steps pass zeros for all seven arguments and rely on the circles and
                    ' target registered at step 1.
                    Case Is > 1
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select

    End Sub


    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            scarica_es()

                            Dim txt As String
                            If CurrentExercise = 1 Then txt = "Scrivi con un numero frazionario la quantità rappresentata con il disegno. Dopo aver scritto il numeratore premere 'Invio' per passare al denominatore."
                            If CurrentExercise > 1 Then txt = "Scrivi la frazione rappresentata."
                            prep_cons.p_cons8(txt, 90, 14, 12, 9, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            p_foglio_dis_6(400, 560, 0, 90, Color.White, True)
                            MainForm.SourceControl.Refresh()

                            ' The last argument of each call sets how many sectors are
                            ' pre-coloured in that circle. For CurrentExercise 1 the four circles
                            ' get 10, 3, 0 and 0, which is 13 tenths in total.
                            p_cerchio_sett_2(140, 100, 50, 10, Choose(CurrentExercise, 10, 10, 10, 10, 10, 6, 10, 10))
                            p_cerchio_sett_2(420, 100, 50, 10, Choose(CurrentExercise, 3, 10, 10, 10, 5, 0, 10, 10))
                            p_cerchio_sett_2(140, 280, 50, 10, Choose(CurrentExercise, 0, 7, 10, 10, 0, 0, 5, 10))
                            p_cerchio_sett_2(420, 280, 50, 10, Choose(CurrentExercise, 0, 0, 1, 2, 0, 0, 0, 8))
                            Dim x, y, ta, tax, tay, ci, cf, ct, cfg, ta2, ct2 As Object
                            ' The answer card starts with empty numerator and denominator, and
                            ' t7_t 1 and 2 are raised so they stay clickable over the sheet.
                            ta = 266 : tax = 504 : ta2 = 40 : tay = 24 : x = "" : y = "" : ci = Color.Yellow : cf = New Font("arial", 12 * FontScale, FontStyle.Bold) : ct = Color.Black
                            p_fraz_t7(ta, tax, ta2, tay, x, y, ci, cf, ct)
                            For LoopIndex = 1 To 2
                                t7_t(LoopIndex).BringToFront()
                            Next LoopIndex
                            Dim ct1, si, ti1, ti2 As Object
                            ' Each entry equals the sum of the four fill counts above for the same
                            ' exercise. Exercise 2 is 10 + 10 + 7 + 0 = 27, and exercise 6 is 6 +
                            ' 0 + 0 + 0 = 6.
                            ti1 = Choose(CurrentExercise, "13", "27", "31", "32", "15", "6", "25", "38")

                            ct1 = New Integer() {1, 2}
                            ' The expected answer is ti1 in control 1 and "10" in control 2, which
                            ' is why the instruction asks for Invio to move from the numerator to
                            ' the denominator.
                            ti2 = New Object() {ti1, "10"}

                            att_scrivi_tab_t_3b(ti2, ct1, t7_t, True)

                        End If
                    ' Later steps call the checker with zero arguments and use the answer pair
                    ' stored at step 1.
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            scarica_es()
                            Dim txt As String = "Riscrivi sotto forma di numero misto il numero frazionario che è scritto nei cartellini azzurri. La parte intera è già scritta, tu completa la parte frazionaria. Premere 'Invio' per passare al denominatore."
                            prep_cons.p_cons8(txt, 100, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                            Dim x, y, ta, txr, st, sf, ci, cf, ct, cfg As Object
                            Dim ox As Object = calc_posx(25, 300, 4, 2)
                            Dim oy As Object = calc_posy(124, 120, 4, 2)
                            ' st and sf are rebuilt on every pass, but only entry b is used, so
                            ' each cyan card shows one tenths fraction such as 12/10.
                            For b = 0 To 7
                                ta = 40 : txr = 30
                                st = New String() {"12", "38", "24", "9", "21", "31", "6", "17"}
                                sf = New String() {"10", "10", "10", "10", "10", "10", "10", "10"}
                                ci = Color.Cyan : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : ct = Color.Black
                                p_fraz_t7(ox(b), oy(b), ta, txr, st(b), sf(b), ci, cf, ct)
                            Next b

                            ' The cyan cards are addressed here as t7_t 1 to 16, before the yellow
                            ' batch is created.
                            For c = 1 To 16
                                t7_t(c).borderstyle = 0
                            Next c
                            For c = 1 To 16
                                t7_t(c).textalign = 2
                            Next c
                            For c = 1 To 16
                                t7_t(c).bringtofront()
                            Next c
                            For c = 1 To 18
                                LineLabels(c).bringtofront()
                            Next c
                            ' A second row of blank yellow cards is drawn, and the loops below
                            ' address its controls as t7_t 17 to 32.
                            ox = calc_posx(165, 300, 4, 2)
                            oy = calc_posy(124, 120, 4, 2)
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 40 : txr = 30 : st = " " : sf = " "
                                ci = Color.Yellow : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : ct = Color.Black
                                p_fraz_t7_2(x, y, ta, txr, st, sf, ci, cf, ct)
                            Next b
                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).bringtofront()
                            Next LoopIndex
                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).textalign = 2
                            Next LoopIndex

                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).borderstyle = 0
                            Next LoopIndex

                            For LoopIndex = 9 To 16
                                LineLabels(LoopIndex).bringtofront()
                            Next LoopIndex
                            ox = calc_posx(110, 300, 4, 2)
                            oy = calc_posy(120, 120, 4, 2)
                            ' The whole part of each mixed number is already written and is the
                            ' integer part of the matching cyan fraction. For example, 38/10 gives
                            ' " 3  e".
                            Dim sting = New String() {" 1  e", " 3  e", " 2  e", " 0  e", " 2  e", " 3  e", " 0  e", " 1  e"}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 70 : txr = 110 : st = sting(b)
                                ci = Color.Yellow : cf = Color.Yellow : ct = 18 : cfg = Color.Black
                                p_misto_l2(x, y, ta, txr, st, ci, cf, ct, cfg)
                            Next b

                            Dim ti1, si, ti2 As Object
                            ti1 = Choose(CurrentExercise, "13", "27", "31", "32", "15", "6", "25", "38")

                            ' Each pair in si is one yellow card's numerator and denominator box,
                            ' so the expected text alternates remainder and "10". For 12/10 the
                            ' answer is 1 e 2/10, so control 17 expects "2" and control 18 expects
                            ' "10".
                            si = New Integer() {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32}
                            ti2 = New String() {"2", "10", "8", "10", "4", "10", "9", "10", "1", "10", "1", "10", "6", "10", "7", "10"}

                            att_scrivi_tab_t_3b(ti2, si, t7_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

        End Select

    End Sub


    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            scarica_es()
                            Dim txt As String = "Riscrivi nei cartellini gialli, sotto forma di numero frazionario, il numero misto che è scritto nei cartellini azzurri. Premere 'Invio' per passare al denominatore."
                            prep_cons.p_cons8(txt, 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            Dim x, y, ta, txr, tax, tay, ci, cf, ct, cfg, ns As Object
                            Dim ox As Object = calc_posx(65, 300, 4, 2)
                            Dim oy As Object = calc_posy(124, 120, 4, 2)
                            ' Here the cyan side shows a mixed number: the whole part comes from
                            ' sting(b) and the fraction is ns(b)/10. The first card is " 1  e"
                            ' with 1/10.
                            ns = New Integer() {1, 3, 4, 1, 1, 1, 6, 5}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 40 : txr = 30 : tax = ns(b) : tay = 10
                                ci = Color.Cyan : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : ct = Color.Black
                                p_fraz_t7_2(x, y, ta, txr, tax, tay, ci, cf, ct)
                            Next b
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).bringtofront()
                            Next LoopIndex
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).textalign = 2
                            Next LoopIndex
                            For LoopIndex = 1 To 16
                                t7_t(LoopIndex).borderstyle = 0
                            Next LoopIndex
                            For LoopIndex = 1 To 8
                                LineLabels(LoopIndex).bringtofront()
                            Next LoopIndex
                            ox = calc_posx(10, 300, 4, 2)
                            oy = calc_posy(120, 120, 4, 2)
                            Dim sting = New String() {" 1  e", " 3  e", " 2  e", " 0  e", " 2  e", " 3  e", " 0  e", " 1  e"}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 70 : txr = 110 : tax = sting(b)
                                ci = Color.Cyan : cf = Color.Cyan : ct = 18 : cfg = Color.Black
                                p_misto_l2(x, y, ta, txr, tax, ci, cf, ct, cfg)
                            Next b
                            ' The yellow answer cards start blank, with both tax and tay set to
                            ' empty text.
                            ox = calc_posx(165, 300, 4, 2)
                            oy = calc_posy(124, 120, 4, 2)

                            ns = New Integer() {4, 2, 6, 8, 2, 1, 1, 7}
                            For b = 0 To UBound(ox)
                                x = ox(b)
                                y = oy(b)
                                ta = 40 : txr = 30 : tax = "" : tay = ""
                                ci = Color.Yellow : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : ct = Color.Black
                                p_fraz_t7_2(x, y, ta, txr, tax, tay, ci, cf, ct)
                            Next b
                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).bringtofront()
                            Next LoopIndex
                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).textalign = 2
                            Next LoopIndex

                            For LoopIndex = 17 To 32
                                t7_t(LoopIndex).borderstyle = 0
                            Next LoopIndex

                            For LoopIndex = 9 To 16
                                LineLabels(LoopIndex).bringtofront()
                            Next LoopIndex

                            Dim ti1, si, ti2 As Object
                            si = New Integer() {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32}
                            ' Each expected numerator is whole part × 10 + cyan numerator. For b =
                            ' 1 that is 3 × 10 + 3 = 33, so control 19 expects "33" and control 20
                            ' expects "10".
                            ti2 = New String() {"11", "10", "33", "10", "24", "10", "1", "10", "21", "10", "31", "10", "6", "10", "15", "10"}
                            att_scrivi_tab_t_3b(ti2, si, t7_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    Private Sub esercizio06()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim sceltat = memorizza(, , , , , , , , , , , True)
                        Dim sceltap = memorizza(, , , , , , , , , , , , , True)
                        If sceltat = "inizio" Then
                            scarica_es()
                            Dim txt As String = "Riscrivi nei cartellini gialli, sotto forma di numero frazionario, il numero decimale che è scritto nei cartellini azzurri. Osserva l'esempio del primo cartellino. Premere 'Invio' per passare al denominatore."
                            prep_cons.p_cons8(txt, 100, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                            Dim x, y, ta, txr, tax, tay, st, sf, ci, cf, ct, cfg As Object
                            ' p_t4 receives one-element arrays for colour, font and size, plus one
                            ' text entry per card position.
                            ct = New Color() {Color.Black}
                            cf = New Font() {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            ta = New Integer() {80}
                            tax = New Integer() {50}
                            Dim ox As Object = calc_posx(20, 300, 4, 2)
                            Dim oy As Object = calc_posy(130, 120, 4, 2)

                            ci = New Color() {Color.Cyan}
                            ' These cyan cards hold the decimals to convert, each with one digit
                            ' after the comma, so every answer has denominator 10.
                            st = New String() {"1,9", "3,8", "2,4", "0,1", "2,1", "3,1", "0,6", "1,8"}
                            p_t4(tax, ta, st, ox, oy, ci, ct, cf)

                            ox = calc_posx(145, 300, 4, 2)
                            oy = calc_posy(124, 120, 4, 2)

                            For b = 0 To 7
                                x = ox(b) : y = oy(b)
                                ta = 40 : txr = 30
                                ' Only the first yellow card is prefilled with 19/10, the example
                                ' for "1,9". The rest start empty.
                                st = New String() {"19", "", "", "", "", "", "", ""}
                                sf = New String() {"10", "", "", "", "", "", "", ""}
                                ci = Color.Yellow : cf = New Font("arial", 18 * FontScale, FontStyle.Bold) : cfg = Color.Black
                                p_fraz_t7(x, y, ta, txr, st(b), sf(b), ci, cf, cfg)
                            Next b
                            For c = 1 To 16
                                t7_t(c).borderstyle = 0
                            Next c
                            For c = 1 To 16
                                t7_t(c).textalign = 2
                            Next c
                            For c = 1 To 16
                                t7_t(c).bringtofront()
                            Next c
                            For c = 1 To 18
                                LineLabels(c).bringtofront()
                            Next c

                            Dim ti1, si, ti2 As Object
                            ti1 = Choose(CurrentExercise, "13", "27", "31", "32", "15", "6", "25", "38")
                            ' si starts at 3 because controls 1 and 2 belong to the prefilled
                            ' example. Pairs run from "3,8", which expects 38 and 10, to "1,8",
                            ' which expects 18 and 10.
                            si = New Integer() {3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                            ti2 = New String() {"38", "10", "24", "10", "1", "10", "21", "10", "31", "10", "6", "10", "18", "10"}
                            att_scrivi_tab_t_3b(ti2, si, t7_t, True)
                        End If
                    ' Later steps call the checker with zero arguments, which leaves the answers
                    ' registered at step 1 in charge.
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    Private Sub esercizio07()

    End Sub

    Private Sub esercizio08()

    End Sub
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' Entry point with two paths chosen by whether ResultPanel is showing.
    ''' </summary>
    Public Sub inizio()
        ' With the result panel hidden, only the screen is prepared, and Exit Sub stops the
        ' routine before the restart branch.
        If MainForm.ResultPanel.Visible = False Then
            ScreenPreparer.p_schermo()
            Exit Sub
        End If
        If MainForm.ResultPanel.Visible = True Then
            ' With the panel visible, the routine resets n_intervento, unloads everything with
            ' scarica_tutto and then rebuilds the current exercise through ritorno.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub

    ''' <summary>
    ''' Sets the per-exercise values and the position counters before ScreenPreparer.prep_intervento
    ''' runs, so they are already set when preparation starts.
    ''' </summary>
    Public Sub prep_int()
        ' Entries 2 and 3 are 8, matching the Case 1 to 8 ranges in esercizio02 and esercizio03.
        ' Entries 1, 4, 5 and 6 are 1, matching the routines that handle only Case 1.
        eserc(1) = 1
        eserc(2) = 8
        eserc(3) = 8
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the number of the last exercise in the sequence and is used by ritorno for
        ' the remaining-count display.
        ult_eserc = 6
        ' The sequence starts at esercizio01, first variant, first step, with NumberCount cleared.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper that lets other code rebuild the current exercise through the private
    ''' ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' The counter shows how many exercises remain after the current one. With ult_eserc 6 and
        ' esercx 1 it displays 5, and on the last exercise it displays 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' esercx picks the routine, and each routine then reads CurrentExercise and sotto_es to
        ' decide what to draw or check.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()

        End Select

    End Sub

End Module
