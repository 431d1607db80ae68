''' <summary>
''' Runs area-measurement exercises on m², dm² and cm², with one routine per exercise chosen by
''' esercx. prep_int sets the shared counters (eserc, ult_eserc, esercx, CurrentExercise, sotto_es)
''' before prep_intervento runs. inizio and ritorno_int both lead to ritorno, which updates the
''' remaining-exercise counter and calls the routine for esercx. Inside a routine, CurrentExercise
''' picks the step and sotto_es separates the first pass from later passes. On sotto_es 1 the screen
''' is built and a checker is armed with the expected answers, but only when memorizza returns
''' "inizio"; later passes call the same checker with zeros.
''' </summary>
Module ExerciseRunner23

    '*********************************************************************
    '******************* parte esecutiva dell'esercizio ******************
    '*********************************************************************

    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es

                    '*****************************************************************
                    '********************** sotto_es 1 ************************
                    '*****************************************************************


                    Case 1


                        ' The whole setup runs only when memorizza returns "inizio", so a repeated
                        ' first pass does not draw the controls a second time.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Il quadrato che vedi, lungo e largo un metro (naturalmente rimpicciolito perchè altrimenti non ci starebbe sullo schermo)" &
                            " si chiama metro quadrato ed è l'unità di misura delle superfici. Suddividilo in tanti dm² con il mouse (vedi istruzioni) e poi schiaccia il tasto 'Invio'.",
                              100, 12, 10, 0, True, spieg_ricopri_superf_ok, 2)

                            ' A ten-by-ten grid of the same image forms the square metre. The
                            ' orange rectangle starts one pixel up and to the left of the grid so
                            ' that it frames it from behind.
                            p_tab_im(60, 120, 10, 10, 40, 40, mag_imm_picturebox(423).image, 1, False)
                            prep_rettangolo_colorato(59, 119, 410, 410, Color.Orange)

                            ' The first lt element is disabled and sent behind its sibling
                            ' controls, so it does not take clicks over the grid.
                            lt(1).enabled = False
                            lt(1).SendToBack()

                            lt(1).backcolor = Color.Transparent

                            ' Each array holds one entry, and index 0 of every array describes the
                            ' single "m²" label drawn on the square.
                            Dim x_l() As Integer = {100}
                            Dim y_l() As Integer = {180}
                            Dim larg_l() As Integer = {180}
                            Dim alt_l() As Integer = {280}
                            Dim t_l() As String = {"m²"}
                            Dim font_l() As Font = {New Font("arial", 72 * FontScale, FontStyle.Bold)}
                            Dim n_l() As Integer = {1}
                            Dim z_l(0) As Integer
                            Dim c_sf() As Color = {Color.Transparent}
                            Dim c_t() As Color = {Color.Black}
                            p_l_traspbis(x_l, y_l, t_l, larg_l, alt_l, font_l, n_l, z_l, c_sf, c_t)

                            ' The checker is armed with 100, which is the number of dm² in one m²
                            ' and equals the 10 × 10 grid.
                            attiva.att_ricopri_superf_ok(pt, 1, 100, True)

                        End If

                    Case > 1

                        ' Later passes call the same checker with zeros instead of re-arming it
                        ' with the grid.
                        attiva.att_ricopri_superf_ok(0, 0, 0, 0)
                        ' This test runs on every later pass, so once pt(1) is visible, l1_t(1) is
                        ' hidden again each time.
                        If pt(1).visible = True Then
                            l1_t(1).visible = False
                        End If

                End Select

            Case 2


                '******* sotto_es 1 *************


                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Rispondi alle domande dei cartellini gialli.", 100, 12, 10, 9, True, spieg_scrivi_tab_t_3, 2)

                            Dim d1, d2, d3, d4 As String
                            d1 = "Quanti dm² (decimetri quadrati)ci vogliono per fare 1 m²?   "
                            d2 = "Quanti dm² (decimetri quadrati)ci vogliono per fare 2 m²?   "
                            d3 = "Quanti dm² (decimetri quadrati)ci vogliono per fare 5 m²?   "
                            d4 = "Quanti dm² (decimetri quadrati)ci vogliono per fare 10 m²?  "
                            p_t_7(New Integer() {28}, New Integer() {550}, calc_posx(5, 68, 4, 1), calc_posy(450, 30, 4, 1), New Object() {d1, d2, d3, d4}, 12, New Color() {Color.Yellow})

                            ' The answers follow 1 m² = 100 dm², so 2, 5 and 10 m² give 200, 500
                            ' and 1000. Their order matches pos 1 to 4 and the order of the
                            ' questions d1 to d4.
                            Dim risp() As String = {"100", "200", "500", "1000"}
                            Dim pos() As Integer = {1, 2, 3, 4}
                            attiva_scrivi.att_scrivi_tab_t_3(risp, pos, TableData, True)

                        End If

                    Case > 1

                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select


            Case 3

                Select Case sotto_es

                    '******* sotto_es 1 *************


                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Osserva il dmq in alto a sinistra che è stato suddiviso in cm² e rispondi alle domande.",
                             100, 12, 10, 9, True, spieg_scrivi_tab_t_3, 2)

                            ' The four TableData cells from the previous step are hidden before
                            ' the new questions reuse the same table.
                            For LoopIndex = 1 To 4
                                TableData(LoopIndex).visible = False
                            Next

                            ' The same grid call with 3 × 3 tiles draws a small ten-by-ten square,
                            ' which the instruction text calls the dm² split into cm².
                            p_tab_im(60, 120, 10, 10, 3, 3, mag_imm_picturebox(423).image, 1, False)

                            ' Indexes 101 to 200 form a block of one hundred elements, as many as
                            ' a ten-by-ten grid, and they are raised above the other controls.
                            For LoopIndex = 101 To 200
                                pt(LoopIndex).bringtofront()
                            Next

                            Dim d1, d2, d3, d4 As String
                            d1 = "Quanti cm² ci vogliono per fare 1 dm²?   "
                            d2 = "Quanti cm² ci vogliono per fare 1 m²?   "
                            d3 = "Quanti cm² ci vogliono per fare 3 dm²?   "
                            d4 = "Quanti cm² ci vogliono per fare 3 m²?   "
                            p_t_7(New Integer() {28}, New Integer() {550}, calc_posx(5, 68, 4, 1), calc_posy(450, 30, 4, 1), New Object() {d1, d2, d3, d4}, 12, New Color() {Color.Yellow})

                            ' Here 1 dm² = 100 cm² and 1 m² = 10000 cm², so 3 dm² gives 300 and 3
                            ' m² gives 30000.
                            Dim risp() As String = {"100", "10000", "300", "30000"}
                            Dim pos() As Integer = {1, 2, 3, 4}
                            attiva_scrivi.att_scrivi_tab_t_3(risp, pos, TableData, True)

                        End If

                    Case > 1

                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)


                End Select

        End Select

    End Sub

    Private Sub esercizio02()


        Select Case CurrentExercise


            Case 1

                Select Case sotto_es

                    '* sotto_es 1 *
                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Scrivi le misure di superficie che vedi in tabella usando tutte e tre le unità di misura come nell'esempio" &
                            " (ricorda che per fare un mq ci vogliono cento dmq e diecimila cmq).", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                            Dim righe As Integer = 3
                            Dim x2 As Integer = 1
                            Dim x4 As Integer = 150
                            Dim y4 As Integer = 35
                            Dim c4 As Color = Color.Cyan
                            Dim c5 As Color = Color.Red
                            Dim t4(2) As String
                            t4(0) = "m" : t4(1) = "dm" : t4(2) = "cm"
                            Dim font4(0) As Font
                            font4(0) = New Font("arial", 20 * FontScale, FontStyle.Bold)
                            ' The header row holds the three unit names in three columns, each 150
                            ' wide, at the top of the table.
                            p_tab_l2(30, 150, righe, x2, x4, y4, c4, t4, c5, font4)
                            righe = 3
                            x2 = 8
                            x4 = 150
                            y4 = 35
                            c4 = Color.Yellow
                            c5 = Color.Black
                            ' The 24 values fill eight rows of three columns (m, dm, cm) row by
                            ' row. The first row, 3 / 300 / 30000, is the worked example, and
                            ' every empty string is a cell the student must fill.
                            Dim t5() As String = {"3", "300", "30000", "5", "", "", "8", "", "", "", "700", "", "",
                                                  "400", "", "", "1200", "", "", "", "150000", "", "", "90000"}
                            Dim font5(0) As Font
                            font5(0) = New Font("arial", 18 * FontScale, FontStyle.Bold)
                            p_tab_t4(30, 184, righe, x2, x4, y4, c4, t5, c5, font5)


                            For LoopIndex = 1 To 25
                                t4_t(LoopIndex).textalign = 2
                            Next

                            Dim larg() As Integer = {20}
                            Dim alt() As Integer = {20}
                            Dim y() As Integer = {121, 280, 430}
                            Dim x() As Integer = {152}
                            Dim t() As String = {"2", "2", "2"}
                            Dim font(1) As Font
                            font(0) = New Font("arial", 8 * FontScale, FontStyle.Bold)
                            font(1) = New Font("arial", 24 * FontScale, FontStyle.Bold)
                            Dim c_t(0) As Color : c_t(0) = Color.Cyan
                            Dim c_b(0) As Color : c_b(0) = Color.Red

                            ' The three "2" labels turn the m, dm and cm headings into squared
                            ' units. Their positions 121, 280 and 430 lie about one column width
                            ' (150) apart, and borders are removed so only the digit shows.
                            p_t6(alt, larg, t, y, x, c_t, c_b, font)
                            For LoopIndex = 1 To 3
                                t6_t(LoopIndex).borderstyle = 0
                            Next

                            For LoopIndex = 1 To 3
                                t6_t(LoopIndex).bringtofront()
                            Next

                            ' pos gives the 1-based positions of the empty strings in t5. For
                            ' example, position 5 is row 2 in the dm column, where 5 m gives 500.
                            ' Position 10 is row 4 in the m column, where 700 dm gives 7. Position
                            ' 20 is row 7 in the dm column, where 150000 cm gives 1500.
                            Dim pos() As Integer = {5, 6, 8, 9, 10, 12, 13, 15, 16, 18, 19, 20, 22, 23}
                            Dim risp() As String = {"500", "50000", "800", "80000", "7", "70000", "4", "40000",
                                                    "12", "120000", "15", "1500", "9", "900"}
                            ' Each risp entry is paired by index with pos, so both arrays must
                            ' keep the same length and order.
                            attiva_scrivi_tab.att_scrivi_tab_t_3b(risp, pos, t4_t, True)


                        End If

                    Case > 1

                        ' Later passes call the table checker with zeros, as in the steps of the
                        ' first exercise.
                        attiva_scrivi_tab.att_scrivi_tab_t_3b(0, 0, 0, 0)


                End Select


        End Select

    End Sub


    Private Sub esercizio03()


    End Sub

    Private Sub esercizio05()


    End Sub

    Private Sub esercizio06()


    End Sub

    Private Sub esercizio07()


    End Sub

    Private Sub esercizio08()


    End Sub
    Private Sub esercizio09()


    End Sub
    Private Sub esercizio04()


    End Sub
    Private Sub esercizio10()


    End Sub
    Private Sub esercizio11()


    End Sub
    Private Sub esercizio12()


    End Sub


    '***************************************************************
#Region "Inizio (si esegue se inizio è False)"
    '***********************************************************

    Public Sub inizio()

        ' When the result panel is hidden, only the screen is prepared. When it is shown, the
        ' intervention counter is reset and everything is unloaded before ritorno re-enters the
        ' exercise at the current esercx.
        Select Case MainForm.ResultPanel.Visible

            Case False
                p_schermo()

            Case True
                n_intervento = 0
                scarica_tutto()

                ritorno()

        End Select


    End Sub

#End Region

    '***************************************************************
#Region "Prep_int (da eseguire se la prep è False)"
    '***********************************************************

    Public Sub prep_int()

        ' Each eserc entry equals the number of CurrentExercise cases in the matching routine:
        ' three for esercizio01 and one for esercizio02. All the other entries are zero.
        eserc(1) = 3
        eserc(2) = 1
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Because ult_eserc is 2 and esercx starts at 1, ritorno first shows 1 in conta_es.
        ult_eserc = 2
        esercx = 1

        ' The step, sub-step and number counters start from their first values before
        ' prep_intervento runs.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        prep_intervento()

    End Sub

#End Region

    '**************************************************************
#Region "Ritorno (da richiamare se n_intervento > 0)"
    '**************************************************************

    Public Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()

        ' The counter shows how many exercises remain after the current one. With ult_eserc at 2,
        ' esercx 1 shows 1 and esercx 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Any esercx outside 1 to 12 matches no case, so nothing is called.
        Select Case esercx

            Case 1
                esercizio01()
                Exit Sub

            Case 2
                esercizio02()
                Exit Sub

            Case 3
                esercizio03()
                Exit Sub

            Case 4
                esercizio04()
                Exit Sub

            Case 5
                esercizio05()
                Exit Sub

            Case 6
                esercizio06()
                Exit Sub

            Case 7
                esercizio07()
                Exit Sub

            Case 8
                esercizio08()
                Exit Sub

            Case 9
                esercizio09()
                Exit Sub

            Case 10
                esercizio10()
                Exit Sub

            Case 11
                esercizio11()
                Exit Sub

            Case 12
                esercizio12()
                Exit Sub

        End Select

    End Sub

#End Region

End Module
