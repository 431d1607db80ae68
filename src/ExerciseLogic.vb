''' <summary>
''' Runs a short series of rectangle-area exercises, in which the pupil covers or reads a grid of
''' one-centimetre tiles and types base, height and area into yellow labels. prep_int sets how many
''' steps each exercise has and resets the position counters, inizio either builds the screen or,
''' when the result panel is showing, unloads everything and re-enters the current exercise, and
''' ritorno calls the esercizioNN routine chosen by esercx. Each routine branches on CurrentExercise
''' for the step and on sotto_es: at sotto_es 1, when memorizza returns "inizio", it builds the
''' instruction text, tile grid, orange frame and answer labels and passes the expected answers to
''' an att_ routine. At any later sotto_es it calls that same att_ routine again with zero
''' arguments. All state is shared at module level: esercx, CurrentExercise, sotto_es, eserc and the
''' control arrays pt, lt, t6_t and t8_t.
''' </summary>
Module ExerciseLogic

    ''' <summary>
    ''' Two steps on a 6 by 4 rectangle: step 1 covers it with tiles, step 2 asks for base, height
    ''' and area.
    ''' </summary>
    Private Sub esercizio01()
        ' contare
        Select Case CurrentExercise
            Case 1
                ' sotto_es 1 builds the step; any higher value re-enters the att_ routine that the
                ' build registered.
                Select Case sotto_es
                    Case 1
                        ' Only the "inizio" result builds the screen; any other value returned by
                        ' memorizza leaves this call doing nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                                 "Ricopri la superficie di questo rettangolo con tante tessere da un centimetro quadrato. Leggi le spiegazioni a fianco."

                                ' The spieg_ value passed here names the same task as the att_
                                ' routine called at the end of this branch.
                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)

                                ' The grid is 6 columns by 4 rows of 40 by 40 cells whose top-left
                                ' corner is at (150, 120), each cell using image 424 from
                                ' mag_imm_picturebox.
                                prep_tab.p_tab_im(150, 120, 6, 4, 40, 40, mag_imm_picturebox(424).image, 1, False)
                                ' The frame starts one pixel up and left of the grid and is 41
                                ' pixels per cell: 6 × 41 = 246 wide and 4 × 41 = 164 high, so it
                                ' must be recomputed whenever the grid size or origin changes.
                                prep_disegno.prep_rettangolo_colorato(149, 119, 246, 164, Color.Orange)
                                ' lt(1) is disabled and moved to the back of the z-order, so it
                                ' takes no input and sits behind the grid and frame.
                                lt(1).enabled = False
                                lt(1).SendToBack()
                                ' impostazione della prima verifica in colonna del primo sotto-esercizio
                                att_ricopri_superf_ok(pt, 1, 24, True)
                        End Select
                    ' The zero arguments are passed only after the build has run.
                    Case Is > 1
                        att_ricopri_superf_ok(0, 0, 0, 0)
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                          "Rispondi alle domande dei cartellini gialli."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_scrivi_tab_t_3,
                                    2)

                                Dim spiegx1 = "Quanti cm è lunga la base del rettangolo?   "
                                Dim spiegx2 = "Quanti cm è l'altezza?   "
                                Dim spiegx3 = "Quanti cmq (centimetri quadrati) misura l'area del rettangolo?  "
                                Dim spiegx4 = "Per contare velocemente tutti i quadratini posso fare 6 x 4 = "

                                ' Four yellow labels in one column, 550 wide, font size 12, placed
                                ' by calc_posx and calc_posy with a count of 4 so there is one
                                ' position per question.
                                prep_tx.p_t_7({30}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 40, 4, 1), {spiegx1, spiegx2, spiegx3, spiegx4}, 12,
                                              {Color.Yellow})

                                Dim sr(3) As String
                                Dim n(3) As Integer

                                ' The array literals replace the arrays sized above, so the number
                                ' of answers comes from the literal. "24" appears twice because
                                ' the area and the product 6 x 4 are the same number.
                                sr = {"6", "4", "24", "24"}
                                ' Each entry of n is the number of the label that receives the
                                ' answer at the same index of sr.
                                n = {1, 2, 3, 4}

                                att_scrivi_tab_t_3(sr, n, TableData, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Same two steps as esercizio01 on a 9 by 6 rectangle.
    ''' </summary>
    Private Sub esercizio02()
        ' contare
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                        "Ricopri la superficie di questo rettangolo con tante tessere da un centimetro quadrato."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)

                                ' 9 columns by 6 rows starting at x 100, leaving room for the
                                ' wider grid.
                                prep_tab.p_tab_im(100, 120, 9, 6, 40, 40, mag_imm_picturebox(424).image, 1, False)
                                ' Frame sizes follow the 41-per-cell rule: 9 × 41 = 369 and 6 × 41
                                ' = 246.
                                prep_disegno.prep_rettangolo_colorato(99, 119, 369, 246, Color.Orange)

                                lt(1).enabled = False
                                lt(1).SendToBack()

                                ' impostazione della prima verifica in colonna del primo sotto-esercizio
                                att_ricopri_superf_ok(pt, 1, 54, True)
                        End Select
                    Case Is > 1
                        att_ricopri_superf_ok(0, 0, 0, 0)
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                         "Rispondi alle domande dei cartellini gialli."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_scrivi_tab_t_3,
                                    2)

                                Dim spiegx1 = "Quanti cm è lunga la base del rettangolo?   "
                                Dim spiegx2 = "Quanti cm è l'altezza?   "
                                Dim spiegx3 = "Quanti cmq (centimetri quadrati) misura l'area del rettangolo?  "
                                Dim spiegx4 = "Per contare velocemente tutti i quadratini posso fare 9 x 6 = "

                                prep_tx.p_t_7({30}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 40, 4, 1), {spiegx1, spiegx2, spiegx3, spiegx4}, 12,
                                              {Color.Yellow})

                                Dim sr(3) As String
                                Dim n(3) As Integer

                                ' Base 9, height 6, and 9 × 6 = 54 for both the area and the
                                ' multiplication question.
                                sr = {"9", "6", "54", "54"}
                                n = {1, 2, 3, 4}

                                att_scrivi_tab_t_3(sr, n, TableData, True)
                        End Select

                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' One step: only the border tiles of a 7 by 5 rectangle are shown and the pupil reads base and
    ''' height, then completes the area product.
    ''' </summary>
    Private Sub esercizio03()
        ' contare
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                        "In questo rettangolo sono stati evidenziati i cmq solo sui bordi della figura per poterne misurare la lunghezza e l'altezza. Osserva la figura e rispondi alle domande."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)


                                prep_tab.p_tab_im(100, 120, 7, 5, 40, 40, mag_imm_picturebox(424).image, 1, False)

                                Dim m As Object
                                ' The indices count the cells row by row from 1. In a grid 7 wide,
                                ' the left column is 1, 8, 15, 22, 29 and the bottom row is 29 to
                                ' 35, so cell 29 is the shared corner.
                                m = {1, 8, 15, 22, 29, 30, 31, 32, 33, 34, 35}
                                For LoopIndex = LBound(m) To UBound(m)
                                    pt(m(LoopIndex)).Visible = True
                                Next
                                ' 7 × 41 = 287 and 5 × 41 = 205.
                                prep_disegno.prep_rettangolo_colorato(99, 119, 287, 205, Color.Orange)

                                lt(1).enabled = False
                                lt(1).SendToBack()

                                Dim spiegx1 = "Quanti cm è la base del rettangolo?   "
                                Dim spiegx2 = "Quanti cm è l'altezza?   "
                                ' This label already ends with "7", so the expected third answer
                                ' is only the remaining "x5=35".
                                Dim spiegx3 = "Per calcolare l'area faccio base per altezza cioè:  7"

                                prep_tx.p_t_7({30}, {550}, calc_posx(5, 68, 3, 1), calc_posy(400, 40, 3, 1), {spiegx1, spiegx2, spiegx3}, 12,
                                              {Color.Yellow})

                                Dim sr(2) As String
                                Dim n(2) As Integer

                                sr = {"7", "5", "x5=35"}
                                n = {1, 2, 3}

                                att_scrivi_tab_t_3(sr, n, TableData, True)
                        End Select

                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Same single step as esercizio03 on a 10 by 4 rectangle, with the whole product typed by the
    ''' pupil.
    ''' </summary>
    Private Sub esercizio04()
        ' contare
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                        "Osserva la figura e rispondi alle domande."


                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)
                                prep_tab.p_tab_im(60, 120, 10, 4, 40, 40, mag_imm_picturebox(424).image, 1, False)

                                Dim m As Object
                                ' In a grid 10 wide the left column is 1, 11, 21, 31 and the
                                ' bottom row is 31 to 40.
                                m = {1, 11, 21, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40}
                                For LoopIndex = LBound(m) To UBound(m)
                                    pt(m(LoopIndex)).Visible = True
                                Next
                                ' 10 × 41 = 410 and 4 × 41 = 164.
                                prep_disegno.prep_rettangolo_colorato(59, 119, 410, 164, Color.Orange)

                                lt(1).enabled = False
                                lt(1).SendToBack()

                                Dim spiegx1 = "Quanti cm è la base del rettangolo?   "
                                Dim spiegx2 = "Quanti cm è l'altezza?   "
                                Dim spiegx3 = "Per calcolare l'area faccio base per altezza cioè:   "

                                prep_tx.p_t_7({30}, {550}, calc_posx(5, 68, 3, 1), calc_posy(400, 40, 3, 1), {spiegx1, spiegx2, spiegx3}, 12,
                                              {Color.Yellow})

                                Dim sr(2) As String
                                Dim n(2) As Integer

                                ' Unlike esercizio03, the third label holds no prefix, so the full
                                ' "10x4=40" is expected.
                                sr = {"10", "4", "10x4=40"}
                                n = {1, 2, 3}

                                att_scrivi_tab_t_3(sr, n, TableData, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' One step on an 8 by 6 border grid in which the pupil types the operation in one box and the
    ''' area in a second box labelled with square centimetres.
    ''' </summary>
    Private Sub esercizio05()
        ' contare
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                "Per calcolare l'area di un rettangolo si fa: base per altezza. Scrivi nel primo cartellino  l'operazione con i numeri e poi metti il risultato anche nel secondo cartellino."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)


                                prep_tab.p_tab_im(100, 120, 8, 6, 40, 40, mag_imm_picturebox(424).image, 1, False)

                                Dim m As Object
                                ' In a grid 8 wide the left column is 1, 9, 17, 25, 33, 41 and the
                                ' bottom row is 41 to 48.
                                m = {1, 9, 17, 25, 33, 41, 42, 42, 43, 44, 45, 46, 47, 48}
                                For LoopIndex = LBound(m) To UBound(m)
                                    pt(m(LoopIndex)).Visible = True
                                Next
                                ' 8 × 41 = 328 and 6 × 41 = 246.
                                prep_disegno.prep_rettangolo_colorato(99, 119, 328, 246, Color.Orange)
                                lt(1).enabled = False
                                lt(1).SendToBack()
                                Dim spiega1 As String()
                                ' The first box starts empty for the operation; the second shows
                                ' the "A = .. cm" prompt.
                                spiega1 = {"", "A = .. cm"}

                                ' Two boxes 40 high and 160 wide, laid out by calc_posx and
                                ' calc_posy with a count of 2, in bold Arial 18 scaled by
                                ' FontScale.
                                Call prep_tx.p_t8({40}, {160}, spiega1, calc_posx(200, 60, 2, 1), calc_posy(400, 80, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                                ' A single "2" label at (320, 482) in a small font forms the
                                ' exponent beside "cm".
                                Call prep_tx.p_t6({15}, {15}, {"2"}, {320}, {482}, {Color.Yellow}, {Color.Black}, {New Font("arial", 8 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)})
                                ' Raised to the front so the second box, which occupies the same
                                ' area, does not hide the exponent.
                                t6_t(1).bringtofront()
                                ' Expected texts go to t8_t boxes 1 and 2; the second box is given
                                ' the " cm" suffix.
                                Call att_scrivi_tab_mezzo_t_6({"8 x 6 = 48", "48"}, {1, 2}, t8_t, {"", " cm"}, {0, 2}, True)
                        End Select
                    ' The zero call runs first, and the colour test below it relies on whatever
                    ' that call leaves in t8_t(2).
                    Case Is > 1
                        Call att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                        ' Once the area box has turned GreenYellow, the operation box is painted
                        ' to match, so both appear done.
                        If CType(t8_t(2).BackColor, Color) = Color.GreenYellow Then
                            t8_t(1).BackColor = Color.GreenYellow
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Same single step as esercizio05 on a 12 by 4 rectangle starting at x 20.
    ''' </summary>
    Private Sub esercizio06()
        ' contare
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim t1 As String =
                                       "Scrivi nel primo cartellino  l'operazione per calcolare l'area e poi metti il risultato anche nel secondo cartellino."

                                prep_cons.p_cons8(t1, 100, 12, 10, 9, True, spieg_ricopri_superf_ok,
                                    2)


                                prep_tab.p_tab_im(20, 120, 12, 4, 40, 40, mag_imm_picturebox(424).image, 1, False)

                                Dim m As Object
                                ' In a grid 12 wide the left column is 1, 13, 25, 37 and the
                                ' bottom row is 37 to 48.
                                m = {1, 13, 25, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48}
                                For LoopIndex = LBound(m) To UBound(m)
                                    pt(m(LoopIndex)).Visible = True
                                Next
                                ' 12 × 41 = 492 and 4 × 41 = 164.
                                prep_disegno.prep_rettangolo_colorato(19, 119, 492, 164, Color.Orange)

                                lt(1).enabled = False
                                lt(1).SendToBack()
                                Dim spiega1 As String()
                                spiega1 = {"", "A = .. cm"}

                                Call prep_tx.p_t8({40}, {160}, spiega1, calc_posx(200, 60, 2, 1), calc_posy(400, 80, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                                Call prep_tx.p_t6({15}, {15}, {"2"}, {320}, {482}, {Color.Yellow}, {Color.Black}, {New Font("arial", 8 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)})
                                t6_t(1).bringtofront()
                                ' 12 x 4 = 48, repeated as the area in the second box.
                                Call att_scrivi_tab_mezzo_t_6({"12 x 4 = 48", "48"}, {1, 2}, t8_t, {"", " cm"}, {0, 2}, True)
                        End Select
                    Case Is > 1
                        Call att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                        ' Here the colour of the area box is copied to the "2" exponent label
                        ' t6_t(1), not to the first box.
                        If CType(t8_t(2).BackColor, Color) = Color.GreenYellow Then
                            t6_t(1).BackColor = Color.GreenYellow
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' esercizio07 to esercizio12 have empty bodies; prep_int gives them a step count of 0 and sets
    ''' ult_eserc to 6.
    ''' </summary>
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
    ''' Entry point that either draws the screen or, if results are being shown, clears them and
    ''' reopens the current exercise.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                ' The intervention counter is reset before everything is unloaded, and ritorno
                ' then rebuilds the screen from the unchanged esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Each eserc value equals the number of CurrentExercise cases in the matching routine: 2
        ' for esercizio01 and esercizio02, 1 for esercizio03 to esercizio06, and 0 for the empty
        ' ones.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' The last exercise with content is 6; ritorno uses this value to compute how many
        ' exercises remain.
        ult_eserc = 6
        esercx = 1
        CurrentExercise = 1

        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' Called only after every counter is set, so the preparation starts from exercise 1, step
        ' 1, sub-step 1.
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point, because ritorno is private.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises come after the current one: with ult_eserc at 6, esercx 1 shows
        ' 5 and esercx 6 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values of esercx outside 1 to 12 match no case and nothing is built.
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
