''' <summary>
''' Runs a set of exercises on fractions of a segment, picked by the shared counters esercx,
''' CurrentExercise and sotto_es. prep_int resets those counters and stores how many steps each
''' exercise has. inizio and ritorno_int lead to ritorno, which shows the remaining count and calls
''' the esercizioNN sub for esercx. In the first three subs the student types lengths into yellow
''' labels held in TableData. In the next two the student draws a segment with the mouse, and the
''' code checks it against the recorded clicks CLICCX and CLICCY. In every sub, a step's page is
''' built only on sotto_es 1, and only when Game.memorizza returns "inizio".
''' </summary>
Module ExerciseRunner18

    ''' <summary>
    ''' Four-step fill-in task on one segment drawn from x 40 to x 520. CurrentExercise 1 builds the
    ''' page and four labels, and steps 2 to 4 each reveal one more label and redraw the segment
    ''' with quarter ticks. On each step, sotto_es 1 does the setup and passes the expected answer.
    ''' Any higher sotto_es only calls the parameterless att_scrivi_tab_mezzo_t_6, so the answer is
    ''' handed over only once per step.
    ''' </summary>
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' Setup runs only when the read of memorizza with the twelfth argument set returns
                ' "inizio". Any other value makes this call do nothing, so repeated calls cannot
                ' rebuild the page.
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Only the first step clears with scarica_es. Steps 2 to 4 below draw over the
                    ' existing page and reuse the labels created here, so they depend on this step
                    ' having run first.
                    Game.scarica_es()
                    prep_cons.p_cons8("Misura la lunghezza di questo segmento sapendo che i quadratini del reticolo misurano 1 cm di grandezza e poi completa il cartellino giallo (vedi istruzioni a fianco).", 110, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 2)
                    prep_disegno.p_foglio_dis_6(300, 560, 0, 121, System.Drawing.Color.GreenYellow, True)
                    MainForm.SourceControl.Refresh()
                    prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                    ' Blue segment from x 40 to x 520 at y 40, so 480 units long. The expected
                    ' answer is 24 cm, which gives 20 units per centimetre, and every answer in
                    ' this sub follows that ratio.
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                    ' Short red ticks running from y 30 to y 50 mark the two ends of the segment.
                    ' The same pattern is used for every division mark below.
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                    ' Creates four yellow labels, one per sentence, in the order: whole, one
                    ' quarter, three quarters, two quarters. Label indexes 1 to 4 are later
                    ' checked against 24, 6, 18 and 12.
                    prep_tx.p_t_7({35}, {550}, Game.calc_posx(5, 68, 4, 1), Game.calc_posy(400, 40, 4, 1), New Object() {"Il segmento è lungo .. cm.", "Un quarto di segmento è lungo .. cm.", "3 quarti di segmento sono lunghi .. cm.", "2 quarti di segmento sono lunghi .. cm."}, 14, {System.Drawing.Color.Yellow})
                    ' Labels 2 to 4 start hidden, so only the first question shows. Steps 2, 3 and
                    ' 4 each set one of them back to visible.
                    For LoopIndex = 2 To 4
                        TableData(LoopIndex).Visible = False
                    Next
                    ' Expects "24" in label 1, paired with the " cm." string. The array arguments
                    ' line up entry by entry, one entry per label checked on this step.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"24"}, {1}, TableData, {" cm."}, {2}, True)
                End If
            Else
                ' Every later sub-step calls the parameterless overload. The expected value is
                ' passed only in the sotto_es 1 branch above.
                If sotto_es > 1 Then
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                End If
            End If
        Else
            ' Step 2 calls no scarica_es and no p_t_7, so label 1, as filled in step 1, is still
            ' on the page.
            If CurrentExercise = 2 Then
                If sotto_es = 1 Then
                    If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Ora il segmento è stato diviso in 4 parti uguali e quindi ogni parte è un quarto di segmento. Calcola quanto è lungo un quarto di segmento (se vuoi conta i quadretti che misurano un centimetro ciascuno) e completa il  secondo cartellino.", 100, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                        prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                        prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                        prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                        prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                        ' Ticks at 160, 280 and 400 split the 480 units into four parts of 120
                        ' units each. At 20 units per cm that is 6 cm per quarter.
                        prep_disegno.p_linea_spezz_2(New Integer() {160, 160}, New Double() {30, 50}, Color.Red, 3)
                        prep_disegno.p_linea_spezz_2(New Integer() {280, 280}, New Double() {30, 50}, Color.Red, 3)
                        prep_disegno.p_linea_spezz_2(New Integer() {400, 400}, New Double() {30, 50}, Color.Red, 3)
                        prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                        ' Reveals the second label, which step 1 hid.
                        TableData(2).Visible = True
                        ' Expected 6 in label 2: 24 / 4 = 6.
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6({"6"}, {2}, TableData, {" cm."}, {2}, True)
                    End If
                Else
                    If sotto_es > 1 Then
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                    End If
                End If
            Else
                If CurrentExercise = 3 Then
                    If sotto_es = 1 Then
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Step 3 repeats the same grid and quarter ticks, because
                            ' p_reticolo4_bmp is called again before the lines.
                            prep_cons.p_cons8("Ora calcola quanto sono lunghi 3 quarti di segmento e completa il  terzo cartellino.", 100, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 2)
                            ' Reveals label 3. Labels 1 and 2 were left visible by the earlier
                            ' steps.
                            TableData(3).Visible = True
                            prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                            prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {160, 160}, New Double() {30, 50}, Color.Red, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {280, 280}, New Double() {30, 50}, Color.Red, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {400, 400}, New Double() {30, 50}, Color.Red, 3)
                            prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                            ' Three quarters of 24 cm is 3 × 6 = 18.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6({"18"}, {3}, TableData, {" cm."}, {2}, True)
                        End If
                    Else
                        If sotto_es > 1 Then
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                        End If
                    End If
                Else
                    ' Fourth and last step of this sub, matching eserc(1) = 4 in prep_int.
                    If CurrentExercise = 4 Then
                        If sotto_es = 1 Then
                            If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                                prep_cons.p_cons8("Completa il quarto cartellino.", 100, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 2)
                                TableData(4).Visible = True
                                prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                                prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {160, 160}, New Double() {30, 50}, Color.Red, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {280, 280}, New Double() {30, 50}, Color.Red, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {400, 400}, New Double() {30, 50}, Color.Red, 3)
                                prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                                ' Two quarters of 24 cm is 2 × 6 = 12, which is also half the
                                ' segment.
                                attiva_scrivi.att_scrivi_tab_mezzo_t_6({"12"}, {4}, TableData, {" cm."}, {2}, True)
                            End If
                        Else
                            If sotto_es > 1 Then
                                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Single-step fill-in task. The same 24 cm segment is split into thirds, and three labels are
    ''' answered on one screen. sotto_es 1 builds the page, and later sub-steps call the
    ''' parameterless handler.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Clears the previous exercise's page before drawing. This differs from the
                    ' later steps of esercizio01, which keep their page.
                    Game.scarica_es()
                    prep_cons.p_cons8("Sapendo che questo segmento è lungo 24 cm, completa le frasi dei cartellini.", 110, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 2)
                    prep_disegno.p_foglio_dis_6(200, 560, 0, 111, System.Drawing.Color.GreenYellow, True)
                    MainForm.SourceControl.Refresh()
                    prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                    ' Ticks at 200 and 360 cut the 480 units into three parts of 160 units. 160 /
                    ' 20 = 8 cm per third.
                    prep_disegno.p_linea_spezz_2(New Integer() {200, 200}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {360, 360}, New Double() {30, 50}, Color.Red, 3)
                    ' Three sentences this time, and 3 is passed to calc_posx and calc_posy where
                    ' esercizio01 passes 4.
                    prep_tx.p_t_7({35}, {550}, Game.calc_posx(5, 68, 3, 1), Game.calc_posy(400, 40, 3, 1), New Object() {" 1/3 (1 terzo) di segmento misura .. cm.", " 2/3 (2 terzi) di segmento misurano .. cm.", " 3/3 (3 terzi) di segmento misurano .. cm."}, 14, {System.Drawing.Color.Yellow})
                    ' Expected 8, 16 and 24 in labels 1 to 3 (one, two and three thirds of 24 cm).
                    ' Each answer has its own " cm." entry and its own 2.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"8", "16", "24"}, {1, 2, 3}, TableData, {" cm.", " cm.", " cm."}, {2, 2, 2}, True)
                End If
            Else
                ' Any sotto_es above 1 goes to the parameterless handler.
                If sotto_es > 1 Then
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Single-step fill-in task on eighths of the 24 cm segment. Three labels are checked together
    ''' on one screen.
    ''' </summary>
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Game.scarica_es()
                    prep_cons.p_cons8("Sapendo che questo segmento è lungo 24 cm, completa le frasi dei cartellini.", 110, 12, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 2)
                    prep_disegno.p_foglio_dis_6(200, 560, 0, 111, System.Drawing.Color.GreenYellow, True)
                    MainForm.SourceControl.Refresh()
                    prep_disegno.p_reticolo4_bmp(20, 200, 20, 20, 10, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 520}, New Integer() {40, 40}, Color.Blue, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {40, 40}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {520, 520}, New Double() {30, 50}, Color.Red, 3)
                    ' Seven inner ticks, every 60 units from 100 to 460, split the 480 units into
                    ' eight parts. 60 / 20 = 3 cm per eighth.
                    prep_disegno.p_linea_spezz_2(New Integer() {100, 100}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {160, 160}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {220, 220}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {280, 280}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {340, 340}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {400, 400}, New Double() {30, 50}, Color.Red, 3)
                    prep_disegno.p_linea_spezz_2(New Integer() {460, 460}, New Double() {30, 50}, Color.Red, 3)
                    ' The sentences ask for 1, 3 and 7 eighths in that order, and the answer array
                    ' below follows the same order.
                    prep_tx.p_t_7({35}, {550}, Game.calc_posx(5, 68, 3, 1), Game.calc_posy(400, 40, 3, 1), New Object() {" 1/8 (1 ottavo) di questo segmento misura .. cm.", " 3/8 (3 ottavi) di questo segmento misurano .. cm.", " 7/8 (7 ottavi) di questo segmento misurano .. cm."}, 14, {System.Drawing.Color.Yellow})
                    ' The answers are 1 × 3 = 3, 3 × 3 = 9 and 7 × 3 = 21.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"3", "9", "21"}, {1, 2, 3}, TableData, {" cm.", " cm.", " cm."}, {2, 2, 2}, True)
                End If
            Else
                ' Later sub-steps only call the parameterless handler.
                If sotto_es > 1 Then
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Five-step drawing task on the 24 cm segment. On sotto_es 1 the page is built, or the
    ''' previous answer is redrawn, and mouse drawing is turned on. sotto_es 2 compares the
    ''' horizontal distance between the last two clicks with the target fraction of the reference
    ''' segment. A miss keeps sotto_es at 2, a hit calls p_inizio(3, True), and sotto_es 3 finishes
    ''' with Game.fine once memorizza returns "inizio".
    ''' </summary>
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Game.scarica_es()
                    prep_cons.p_cons8("Questo segmento misura 24 cm. Usando il mouse, disegna un segmento lungo 1/3 di quello rappresentato (devi calcolare un terzo di 24 per sapere quanto  deve essere lungo il nuovo segmento). Per tracciare un segmento vedi spiegazioni a lato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                    prep_disegno.p_foglio_dis_6(480, 560, 0, 111, Color.Transparent, True)
                    ' Sets the drawing control's image to the stored image at index 2 before the
                    ' grid, text and reference segment are painted.
                    MainForm.SourceControl.Image = mag_imm_picturebox(2).image
                    prep_disegno.p_reticolo4_bmp(20, 340, 20, 20, 15, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                    ' The "24 cm" caption is sized with FontScale, so the text grows with the same
                    ' factor used for vertical positions.
                    prep_disegno.p_testo3_8_bmp({250}, {50}, {"24 cm"}, {New Font("arial", 18 * FontScale, FontStyle.Bold)}, {Brushes.Black})
                    ' Reference segment from x 40 to x 520 at y 80. The check in sotto_es 2 uses
                    ' these same two x values, so they must change together.
                    prep_disegno.p_segm_bmp(40, 80, 520, 80, Color.Blue, 5)
                    MainForm.SourceControl.Refresh()
                    ' Turns on mouse drawing with 3, 3 and black. sotto_es 2 calls the same method
                    ' with zeros before reading the clicks.
                    attiva_disegno.att_linea_spezz_speciale(3, 3, System.Drawing.Color.Black)
                    ' The top of the OK button is scaled by FontScale. Left ends at 100, unscaled,
                    ' because the second assignment to Left replaces the scaled value.
                    MainForm.ok.Top = 500 * FontScale
                    MainForm.ok.Left = 10 * Scale
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Width = 100
                    MainForm.ok.Left = 100
                    MainForm.ok.Text = "OK"
                    MainForm.ok.Focus()


                End If
            Else
                If sotto_es = 2 Then
                    ' Called with zeros before CLICCX and CLICCY are read.
                    attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                    Dim x1_st_g0 As Object
                    Dim x1_st_b0 As Object
                    Dim x1_st_calc0 As Object
                    Dim x1_st_memo0 As Object
                    Dim x1_st_mdp0 As Object
                    Dim x1_st_ok0 As Object = False
                    ' Reference length in click coordinates is 480 × Scale: 480 at Scale 1, and
                    ' 720 at Scale 1.5.
                    x1_st_g0 = ((520 * Scale) - (40 * Scale))
                    ' Target one third: 160 at Scale 1, which is 8 cm at 20 units per cm.
                    x1_st_b0 = (x1_st_g0 / 3)

                    ' Signed horizontal length between the two recorded clicks. If the second
                    ' click lies to the left of the first, the value is negative and cannot match
                    ' the positive target.
                    x1_st_calc0 = (CLICCX(1) - CLICCX(0))
                    ' Two separate reads of memorizza, with the twelfth and the fourteenth
                    ' argument set. The check below runs only when they return "ok" and
                    ' "mousedown". For any other pair this call changes nothing.
                    x1_st_memo0 = Game.memorizza(, , , , , , , , , , , True)
                    x1_st_mdp0 = Game.memorizza(, , , , , , , , , , , , , True)
                    If x1_st_memo0 = "ok" And x1_st_mdp0 = "mousedown" Then

                        ' The tolerance is strictly under 5 and is not multiplied by Scale. At
                        ' Scale 1, clicks at x 100 and 262 give 162, off by 2, so the segment
                        ' passes. Clicks at 100 and 265 give 165, off by exactly 5, so it fails.
                        If Math.Abs(x1_st_calc0 - x1_st_b0) < 5 Then
                            ' The two clicks must also be less than 5 apart vertically, so only a
                            ' nearly horizontal segment is accepted.
                            If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok0 = True
                        End If
                        ' On a miss the error is recorded, the prompt is repeated, and sotto_es
                        ' stays 2, so the next call runs this check again on fresh clicks.
                        If x1_st_ok0 <> True Then
                            Game.errore()
                            prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 1/3 di quello rappresentato"), 100, 12)
                            sotto_es = 2
                        End If
                        If x1_st_ok0 = True Then
                            ' On success p_inizio receives 3, the sotto_es value that the branch
                            ' below handles.
                            Game.esatto()
                            ScreenPreparer.p_inizio(3, True)
                        End If
                    End If
                Else
                    If sotto_es = 3 Then
                        ' Ends the exercise only when memorizza returns "inizio" again. Otherwise
                        ' sotto_es 3 waits.
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                    End If
                End If
            End If
        Else
            ' Step 2 builds no new page and no OK button, relying on what step 1 set up.
            If CurrentExercise = 2 Then
                If sotto_es = 1 Then
                    If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Ora disegna un segmento lungo 1/4 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                        ' Redraws the segment accepted in the previous step in black. Click x
                        ' values are divided by Scale and y values by FontScale, the same factors
                        ' used to place the OK button, to return to drawing units.
                        prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                        MainForm.SourceControl.Refresh()
                        attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                    End If
                Else
                    If sotto_es = 2 Then
                        attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                        Dim x1_st_g1 As Object
                        Dim x1_st_b1 As Object
                        Dim x1_st_calc1 As Object
                        Dim x1_st_memo1 As Object
                        Dim x1_st_mdp1 As Object
                        Dim x1_st_ok1 As Object = False
                        x1_st_g1 = ((520 * Scale) - (40 * Scale))
                        ' One quarter of 480 × Scale: 120 at Scale 1, which is 6 cm.
                        x1_st_b1 = (x1_st_g1 / 4)

                        x1_st_calc1 = (CLICCX(1) - CLICCX(0))
                        x1_st_memo1 = Game.memorizza(, , , , , , , , , , , True)
                        x1_st_mdp1 = Game.memorizza(, , , , , , , , , , , , , True)
                        ' Same gate as the first step: the comparison happens only for the "ok"
                        ' and "mousedown" pair.
                        If x1_st_memo1 = "ok" And x1_st_mdp1 = "mousedown" Then

                            If Math.Abs(x1_st_calc1 - x1_st_b1) < 5 Then
                                ' Vertical check, as in step 1: less than 5 units of height
                                ' difference.
                                If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok1 = True
                            End If
                            If x1_st_ok1 <> True Then
                                Game.errore()
                                prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Ora disegna un segmento lungo 1/4 di quello rappresentato."), 100, 12)
                                ' A miss sets sotto_es back to 2 so the same target is checked
                                ' again.
                                sotto_es = 2
                            End If
                            If x1_st_ok1 = True Then
                                Game.esatto()
                                ScreenPreparer.p_inizio(3, True)
                            End If
                        End If
                    Else
                        If sotto_es = 3 Then
                            If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                        End If
                    End If
                End If
            Else
                ' Step 3 redraws the last accepted segment before drawing is turned on again.
                If CurrentExercise = 3 Then
                    If sotto_es = 1 Then
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            prep_cons.p_cons8("Ora disegna un segmento lungo 1/6 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                            prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                            MainForm.SourceControl.Refresh()
                            attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                        End If
                    Else
                        If sotto_es = 2 Then
                            attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                            Dim x1_st_g2 As Object
                            Dim x1_st_b2 As Object
                            Dim x1_st_calc2 As Object
                            Dim x1_st_memo2 As Object
                            Dim x1_st_mdp2 As Object
                            Dim x1_st_ok2 As Object = False
                            x1_st_g2 = ((520 * Scale) - (40 * Scale))
                            ' One sixth: 480 / 6 = 80 at Scale 1, which is 4 cm.
                            x1_st_b2 = (x1_st_g2 / 6)

                            x1_st_calc2 = (CLICCX(1) - CLICCX(0))
                            x1_st_memo2 = Game.memorizza(, , , , , , , , , , , True)
                            x1_st_mdp2 = Game.memorizza(, , , , , , , , , , , , , True)
                            If x1_st_memo2 = "ok" And x1_st_mdp2 = "mousedown" Then

                                ' With an 80-unit target at Scale 1, any signed length from 76 up
                                ' to 84 (exclusive of the 5-unit distance) passes.
                                If Math.Abs(x1_st_calc2 - x1_st_b2) < 5 Then
                                    If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok2 = True
                                End If
                                If x1_st_ok2 <> True Then
                                    Game.errore()
                                    prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Ora disegna un segmento lungo 1/6 di quello rappresentato."), 100, 12)
                                    sotto_es = 2
                                End If
                                If x1_st_ok2 = True Then
                                    Game.esatto()
                                    ScreenPreparer.p_inizio(3, True)
                                End If
                            End If
                        Else
                            If sotto_es = 3 Then
                                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                            End If
                        End If
                    End If
                Else
                    ' Step 4 asks for a proper fraction greater than one half.
                    If CurrentExercise = 4 Then
                        If sotto_es = 1 Then
                            If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                                prep_cons.p_cons8("Ora disegna un segmento lungo 2/3 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                                prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                                MainForm.SourceControl.Refresh()
                                attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                            End If
                        Else
                            If sotto_es = 2 Then
                                attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                                Dim x1_st_g3 As Object
                                Dim x1_st_b3 As Object
                                Dim x1_st_calc3 As Object
                                Dim x1_st_memo3 As Object
                                Dim x1_st_mdp3 As Object
                                Dim x1_st_ok3 As Object = False
                                x1_st_g3 = ((520 * Scale) - (40 * Scale))
                                ' Multiplies before dividing: 480 × 2 / 3 = 320 at Scale 1, which
                                ' is 16 cm.
                                x1_st_b3 = ((x1_st_g3 * 2) / 3)

                                x1_st_calc3 = (CLICCX(1) - CLICCX(0))
                                x1_st_memo3 = Game.memorizza(, , , , , , , , , , , True)
                                x1_st_mdp3 = Game.memorizza(, , , , , , , , , , , , , True)
                                If x1_st_memo3 = "ok" And x1_st_mdp3 = "mousedown" Then

                                    If Math.Abs(x1_st_calc3 - x1_st_b3) < 5 Then
                                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok3 = True
                                    End If
                                    If x1_st_ok3 <> True Then
                                        Game.errore()
                                        prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Ora disegna un segmento lungo 2/3 di quello rappresentato."), 100, 12)
                                        sotto_es = 2
                                    End If
                                    If x1_st_ok3 = True Then
                                        Game.esatto()
                                        ScreenPreparer.p_inizio(3, True)
                                    End If
                                End If
                            Else
                                If sotto_es = 3 Then
                                    If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                                End If
                            End If
                        End If
                    Else
                        ' Fifth and last step, matching eserc(4) = 5 in prep_int.
                        If CurrentExercise = 5 Then
                            If sotto_es = 1 Then
                                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                                    prep_cons.p_cons8("Ora disegna un segmento lungo 3/4 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                                    prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                                    MainForm.SourceControl.Refresh()
                                    attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                                End If
                            Else
                                If sotto_es = 2 Then
                                    attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                                    Dim x1_st_g4 As Object
                                    Dim x1_st_b4 As Object
                                    Dim x1_st_calc4 As Object
                                    Dim x1_st_memo4 As Object
                                    Dim x1_st_mdp4 As Object
                                    Dim x1_st_ok4 As Object = False
                                    x1_st_g4 = ((520 * Scale) - (40 * Scale))
                                    ' Three quarters: 480 × 3 / 4 = 360 at Scale 1, which is 18
                                    ' cm.
                                    x1_st_b4 = ((x1_st_g4 * 3) / 4)

                                    x1_st_calc4 = (CLICCX(1) - CLICCX(0))
                                    x1_st_memo4 = Game.memorizza(, , , , , , , , , , , True)
                                    x1_st_mdp4 = Game.memorizza(, , , , , , , , , , , , , True)
                                    If x1_st_memo4 = "ok" And x1_st_mdp4 = "mousedown" Then

                                        If Math.Abs(x1_st_calc4 - x1_st_b4) < 5 Then
                                            If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok4 = True
                                        End If
                                        If x1_st_ok4 <> True Then
                                            Game.errore()
                                            prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Ora disegna un segmento lungo 3/4 di quello rappresentato."), 100, 12)
                                            sotto_es = 2
                                        End If
                                        If x1_st_ok4 = True Then
                                            Game.esatto()
                                            ScreenPreparer.p_inizio(3, True)
                                        End If
                                    End If
                                Else
                                    If sotto_es = 3 Then
                                        ' After the last step, Game.fine is reached through the
                                        ' same sotto_es 3 branch as in every earlier step.
                                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Five-step drawing task with improper fractions of a 12 cm segment. The flow matches
    ''' esercizio04: setup on sotto_es 1, click check on sotto_es 2, and Game.fine on sotto_es 3.
    ''' Every target is longer than the drawn reference, so the student must draw past its length.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Game.scarica_es()
                    prep_cons.p_cons8("Questo segmento misura 12 cm. Disegna un segmento lungo 4/3 di quello rappresentato. Attenzione che il segmento sarà più lungo di quello rappresentato perchè 4/3 è una frazione impropria.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                    prep_disegno.p_foglio_dis_6(480, 560, 0, 111, Color.Transparent, True)
                    ' Uses the stored image at index 2 as the control's image before painting, as
                    ' in esercizio04.
                    MainForm.SourceControl.Image = mag_imm_picturebox(2).image
                    prep_disegno.p_reticolo4_bmp(20, 340, 20, 20, 15, 27, System.Drawing.Color.Black, Brushes.Blue, 8)
                    ' The caption moves to x 150, above the middle of this shorter segment.
                    prep_disegno.p_testo3_8_bmp({150}, {50}, {"12 cm"}, {New Font("arial", 18 * FontScale, FontStyle.Bold)}, {Brushes.Black})
                    ' Reference from x 40 to x 280, so 240 units long. At 20 units per cm that is
                    ' the stated 12 cm. The checks below use these same two x values.
                    prep_disegno.p_segm_bmp(40, 80, 280, 80, Color.Blue, 5)
                    MainForm.SourceControl.Refresh()
                    attiva_disegno.att_linea_spezz_speciale(3, 3, System.Drawing.Color.Black)
                    ' Same OK button placement as in esercizio04: Top is scaled by FontScale, and
                    ' Left finishes at 100.
                    MainForm.ok.Top = 500 * FontScale
                    MainForm.ok.Left = 10 * Scale
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Width = 100
                    MainForm.ok.Left = 100
                    MainForm.ok.Text = "OK"
                    MainForm.ok.Focus()

                End If
            Else
                If sotto_es = 2 Then
                    attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                    Dim x1_st_g0 As Object
                    Dim x1_st_b0 As Object
                    Dim x1_st_calc0 As Object
                    Dim x1_st_memo0 As Object
                    Dim x1_st_mdp0 As Object
                    Dim x1_st_ok0 As Object = False
                    ' Reference length 240 × Scale. For 4/3 the target is 320 at Scale 1, which is
                    ' 16 cm.
                    x1_st_g0 = ((280 * Scale) - (40 * Scale))
                    x1_st_b0 = ((x1_st_g0 * 4) / 3)

                    x1_st_calc0 = (CLICCX(1) - CLICCX(0))
                    x1_st_memo0 = Game.memorizza(, , , , , , , , , , , True)
                    x1_st_mdp0 = Game.memorizza(, , , , , , , , , , , , , True)
                    If x1_st_memo0 = "ok" And x1_st_mdp0 = "mousedown" Then

                        ' The tolerance is again under 5 unscaled units, whatever the target
                        ' length.
                        If Math.Abs(x1_st_calc0 - x1_st_b0) < 5 Then
                            If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok0 = True
                        End If
                        If x1_st_ok0 <> True Then
                            Game.errore()
                            prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 4/3 di quello rappresentato."), 100, 12)
                            ' A miss keeps sotto_es at 2 for another attempt.
                            sotto_es = 2
                        End If
                        If x1_st_ok0 = True Then
                            Game.esatto()
                            ScreenPreparer.p_inizio(3, True)
                        End If
                    End If
                Else
                    If sotto_es = 3 Then
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                    End If
                End If
            End If
        Else
            If CurrentExercise = 2 Then
                If sotto_es = 1 Then
                    If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        ' Step 2 redraws the previous accepted segment and turns drawing on again,
                        ' with no new page.
                        prep_cons.p_cons8("Disegna un segmento lungo 5/3 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                        prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                        MainForm.SourceControl.Refresh()
                        attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                    End If
                Else
                    If sotto_es = 2 Then
                        attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                        Dim x1_st_g1 As Object
                        Dim x1_st_b1 As Object
                        Dim x1_st_calc1 As Object
                        Dim x1_st_memo1 As Object
                        Dim x1_st_mdp1 As Object
                        Dim x1_st_ok1 As Object = False
                        x1_st_g1 = ((280 * Scale) - (40 * Scale))
                        ' Five thirds: 240 × 5 / 3 = 400 at Scale 1, which is 20 cm.
                        x1_st_b1 = ((x1_st_g1 * 5) / 3)

                        x1_st_calc1 = (CLICCX(1) - CLICCX(0))
                        x1_st_memo1 = Game.memorizza(, , , , , , , , , , , True)
                        x1_st_mdp1 = Game.memorizza(, , , , , , , , , , , , , True)
                        If x1_st_memo1 = "ok" And x1_st_mdp1 = "mousedown" Then

                            If Math.Abs(x1_st_calc1 - x1_st_b1) < 5 Then
                                If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok1 = True
                            End If
                            If x1_st_ok1 <> True Then
                                Game.errore()
                                prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 5/3 di quello rappresentato."), 100, 12)
                                sotto_es = 2
                            End If
                            If x1_st_ok1 = True Then
                                Game.esatto()
                                ScreenPreparer.p_inizio(3, True)
                            End If
                        End If
                    Else
                        If sotto_es = 3 Then
                            If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                        End If
                    End If
                End If
            Else
                If CurrentExercise = 3 Then
                    If sotto_es = 1 Then
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Sevenths are not used: step 3 asks for seven quarters.
                            prep_cons.p_cons8("Disegna un segmento lungo 7/4 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                            prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                            MainForm.SourceControl.Refresh()
                            attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                        End If
                    Else
                        If sotto_es = 2 Then
                            attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                            Dim x1_st_g2 As Object
                            Dim x1_st_b2 As Object
                            Dim x1_st_calc2 As Object
                            Dim x1_st_memo2 As Object
                            Dim x1_st_mdp2 As Object
                            Dim x1_st_ok2 As Object = False
                            x1_st_g2 = ((280 * Scale) - (40 * Scale))
                            ' Seven quarters: 240 × 7 / 4 = 420 at Scale 1, which is 21 cm.
                            x1_st_b2 = ((x1_st_g2 * 7) / 4)

                            x1_st_calc2 = (CLICCX(1) - CLICCX(0))
                            x1_st_memo2 = Game.memorizza(, , , , , , , , , , , True)
                            x1_st_mdp2 = Game.memorizza(, , , , , , , , , , , , , True)
                            If x1_st_memo2 = "ok" And x1_st_mdp2 = "mousedown" Then

                                If Math.Abs(x1_st_calc2 - x1_st_b2) < 5 Then
                                    If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok2 = True
                                End If
                                If x1_st_ok2 <> True Then
                                    Game.errore()
                                    prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 7/4 di quello rappresentato."), 100, 12)
                                    sotto_es = 2
                                End If
                                If x1_st_ok2 = True Then
                                    Game.esatto()
                                    ScreenPreparer.p_inizio(3, True)
                                End If
                            End If
                        Else
                            If sotto_es = 3 Then
                                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                            End If
                        End If
                    End If
                Else
                    If CurrentExercise = 4 Then
                        If sotto_es = 1 Then
                            If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                                prep_cons.p_cons8("Disegna un segmento lungo 6/3 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                                prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                                MainForm.SourceControl.Refresh()
                                attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                            End If
                        Else
                            If sotto_es = 2 Then
                                attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                                Dim x1_st_g3 As Object
                                Dim x1_st_b3 As Object
                                Dim x1_st_calc3 As Object
                                Dim x1_st_memo3 As Object
                                Dim x1_st_mdp3 As Object
                                Dim x1_st_ok3 As Object = False
                                x1_st_g3 = ((280 * Scale) - (40 * Scale))
                                ' Six thirds equals 2, so the target is 480 at Scale 1, twice the
                                ' reference (24 cm).
                                x1_st_b3 = ((x1_st_g3 * 6) / 3)

                                x1_st_calc3 = (CLICCX(1) - CLICCX(0))
                                x1_st_memo3 = Game.memorizza(, , , , , , , , , , , True)
                                x1_st_mdp3 = Game.memorizza(, , , , , , , , , , , , , True)
                                If x1_st_memo3 = "ok" And x1_st_mdp3 = "mousedown" Then

                                    If Math.Abs(x1_st_calc3 - x1_st_b3) < 5 Then
                                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok3 = True
                                    End If
                                    If x1_st_ok3 <> True Then
                                        Game.errore()
                                        prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 6/3 di quello rappresentato."), 100, 12)
                                        sotto_es = 2
                                    End If
                                    If x1_st_ok3 = True Then
                                        Game.esatto()
                                        ScreenPreparer.p_inizio(3, True)
                                    End If
                                End If
                            Else
                                If sotto_es = 3 Then
                                    If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                                End If
                            End If
                        End If
                    Else
                        ' Fifth and last step, matching eserc(5) = 5 in prep_int.
                        If CurrentExercise = 5 Then
                            If sotto_es = 1 Then
                                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                                    prep_cons.p_cons8("Disegna un segmento lungo 8/4 di quello rappresentato.", 110, 12, 10, 1, True, spieg_segmento_ok, 2)
                                    prep_disegno.p_segm_bmp(CLICCX(0) / Scale, CLICCY(0) / FontScale, CLICCX(1) / Scale, CLICCY(1) / FontScale, Color.Black, 3)
                                    MainForm.SourceControl.Refresh()
                                    attiva_disegno.att_linea_spezz_speciale(3, 3, Color.Black)
                                End If
                            Else
                                If sotto_es = 2 Then
                                    attiva_disegno.att_linea_spezz_speciale(0, 0, 0)
                                    Dim x1_st_g4 As Object
                                    Dim x1_st_b4 As Object
                                    Dim x1_st_calc4 As Object
                                    Dim x1_st_memo4 As Object
                                    Dim x1_st_mdp4 As Object
                                    Dim x1_st_ok4 As Object = False
                                    x1_st_g4 = ((280 * Scale) - (40 * Scale))
                                    ' Eight quarters also equals 2, so the target is the same 480
                                    ' as in the previous step.
                                    x1_st_b4 = ((x1_st_g4 * 8) / 4)

                                    x1_st_calc4 = (CLICCX(1) - CLICCX(0))
                                    x1_st_memo4 = Game.memorizza(, , , , , , , , , , , True)
                                    x1_st_mdp4 = Game.memorizza(, , , , , , , , , , , , , True)
                                    If x1_st_memo4 = "ok" And x1_st_mdp4 = "mousedown" Then

                                        If Math.Abs(x1_st_calc4 - x1_st_b4) < 5 Then
                                            If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then x1_st_ok4 = True
                                        End If
                                        If x1_st_ok4 <> True Then
                                            Game.errore()
                                            prep_cons.p_cons3_2(("Sbagliato: correggi usando la barra spaziatrice." & Chr(13)) + ("Disegna un segmento lungo 8/4 di quello rappresentato."), 100, 12)
                                            sotto_es = 2
                                        End If
                                        If x1_st_ok4 = True Then
                                            Game.esatto()
                                            ScreenPreparer.p_inizio(3, True)
                                        End If
                                    End If
                                Else
                                    If sotto_es = 3 Then
                                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.fine()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' This sub and the six that follow have empty bodies. prep_int sets eserc(6) to eserc(12) to
    ''' 0, and ritorno reaching one of them only updates the counter.
    ''' </summary>
    Private Sub esercizio06()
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
    ''' Entry point for this module. If ResultPanel is hidden, it only prepares the screen with
    ''' p_schermo. If ResultPanel is shown, it resets n_intervento, unloads everything with
    ''' scarica_tutto, and then dispatches through ritorno.
    ''' </summary>
    Public Sub inizio()
        ' Select Case compares the Boolean Visible against this constant, so Case Not vero is the
        ' False branch and Case vero the True branch.
        Const vero As Boolean = True
        Select Case MainForm.ResultPanel.Visible
            Case Not vero
                ScreenPreparer.p_schermo()
            Case vero
                n_intervento = 0
                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Resets progress to exercise 1, sub-step 1, and records how many steps each exercise has. It
    ''' then hands over to prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' Each count equals the number of CurrentExercise branches in the matching sub: 4 for
        ' esercizio01, 1 each for 02 and 03, and 5 each for 04 and 05.
        eserc(1) = 4
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 5
        eserc(5) = 5
        ' Exercises 6 to 12 get 0 steps, matching their empty subs.
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Number of the last exercise with content. ritorno displays ult_eserc - esercx as the
        ' count still to do.
        ult_eserc = 5
        ' Exercise, step and sub-step all restart at 1, and NumberCount at 0, so ritorno's first
        ' dispatch lands on esercizio01 with CurrentExercise 1 and sotto_es 1.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' Runs last, after every counter above has been reset.
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper around the private ritorno, so other modules can re-run the current
    ''' exercise's handler.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows how many exercises remain, then calls the sub for esercx. With ult_eserc 5 and esercx
    ''' 2 the display reads 3, and with esercx 5 it reads 0. An esercx outside 1 to 12 matches no
    ''' Case, so only the counter text changes.
    ''' </summary>
    Private Sub ritorno()
        ' The counter is refreshed on every call, before the exercise handler runs.
        MainForm.conta_es.text = ult_eserc - esercx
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
            ' Cases 6 to 12 reach subs with empty bodies.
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
