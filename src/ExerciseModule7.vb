''' <summary>
''' Runs a sequence of fraction exercises on the main form. Each exercise procedure branches first
''' on CurrentExercise (the step) and then on sotto_es (the sub-step). On the first sub-step it
''' builds the screen and arms a checking routine with the expected answers. Later sub-steps call
''' that same routine with all-zero arguments. prep_int sets how many steps each exercise has and
''' resets every counter, ritorno dispatches on esercx to the matching exercise, and inizio either
''' draws the screen or, when the result panel is showing, clears everything and re-enters the
''' current exercise through ritorno.
''' </summary>
Module ExerciseModule7

    ''' <summary>
    ''' Two steps built on the same 18 balls. Step 1 asks the pupil to colour one third of them.
    ''' Step 2 asks four questions whose answers 18, 6, 6, 6 lead to the rule 18:3=6.
    ''' </summary>
    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        ' Setup runs only when this first memorizza call returns "inizio"; with
                        ' any other value the sub-step adds nothing to the screen.
                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            ' Only step 1 calls scarica_es, so step 2 later adds its cards on top
                            ' of whatever step 1 left on the form.
                            scarica_es()

                            p_cons8("Colora di verde 1 terzo di queste palline e poi premi 'Invio'. Per colorare le palline vedi spiegazioni a lato.", 110, 12, 12, 1, True, "Per colorare le palline di verde bisogna muovere il puntatore sopra le palline gialle. Per ripristinare il colore precedente si schiaccia il pulsante destro del mouse e poi si passa il puntatore sulle palline verdi.", 2)

                            ' Both image calls use identical grid positions from
                            ' calc_posx/calc_posy with 3 and 6, the two layers sharing each spot;
                            ' 3 times 6 gives the 18 balls counted in step 2.
                            p_im2_tag(calc_posx(50, 50, 3, 6), calc_posy(200, 50, 3, 6), New Integer() {29}, New Integer() {1}, New Integer() {0})
                            p_im2_tag(calc_posx(50, 50, 3, 6), calc_posy(200, 50, 3, 6), New Integer() {28}, New Integer() {1}, New Integer() {0})

                            ' The first argument 6 is one third of 18, matching the second answer
                            ' expected in step 2, and 36 is twice 18.
                            att_scambia_im_ok(6, 1, 36, True)

                        End If
                    ' Later sub-steps pass all-zero arguments to the routine that sub-step 1 armed
                    ' with the target count.
                    Case Is > 1

                        att_scambia_im_ok(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Rispondi alle domande dei cartellini.", 110, 12, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                            ' Four question cards are laid out in one column by
                            ' calc_posx/calc_posy with 4 and 1; each text ends in ".." where the
                            ' pupil writes the answer.
                            p_t_7({30}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 35, 4, 1), New Object() {"Quante sono tutte le palline? ..", "Quante sono le palline che hai colorato? ..", "Allora 1 terzo di 18 è uguale a ..", "Per calcolare 1 terzo di 18 si fa una divisione: 18:3= .."}, 12, {Color.Yellow})

                            ' The answers map in order to cards 1 to 4: all balls 18, coloured 6,
                            ' one third of 18 is 6, and 18:3=6.
                            att_scrivi_tab_mezzo_t_6({"18", "6", "6", "6"}, {1, 2, 3, 4}, TableData, {"", "", "", ""}, {2, 2, 2, 2}, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same two steps as esercizio01 on a 4 by 6 grid, so 24 balls and one third is 8.
    ''' </summary>
    Private Sub esercizio02()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            p_cons8("Colora di verde 1 terzo di queste palline e poi premi 'Invio'. Per colorare le palline vedi spiegazioni a lato.", 110, 12, 12, 1, True, "Per colorare le palline di verde bisogna muovere il puntatore sopra le palline gialle. Per ripristinare il colore precedente si schiaccia il pulsante destro del mouse e poi si passa il puntatore sulle palline verdi.", 2)

                            p_im2_tag(calc_posx(50, 50, 4, 6), calc_posy(200, 50, 4, 6), New Integer() {29}, New Integer() {1}, New Integer() {0})
                            p_im2_tag(calc_posx(50, 50, 4, 6), calc_posy(200, 50, 4, 6), New Integer() {28}, New Integer() {1}, New Integer() {0})

                            ' 8 is one third of 24 and 48 is twice 24, following the pattern 6 and
                            ' 36 used for 18 balls.
                            att_scambia_im_ok(8, 1, 48, True)

                        End If
                    Case Is > 1

                        att_scambia_im_ok(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Rispondi alle domande dei cartellini.", 110, 12, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                            p_t_7({30}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 35, 4, 1), New Object() {"Quante sono tutte le palline? ..", "Quante sono le palline che hai colorato? ..", "Allora 1 terzo di 24 è uguale a ..", "Per calcolare 1 terzo di 24 si fa una divisione: 24:3= .."}, 12, {Color.Yellow})

                            ' Answers follow 24:3=8, so the last three cards all expect 8.
                            att_scrivi_tab_mezzo_t_6({"24", "8", "8", "8"}, {1, 2, 3, 4}, TableData, {"", "", "", ""}, {2, 2, 2, 2}, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Like esercizio01 but asks for two thirds of 18 balls, so the target becomes 12.
    ''' </summary>
    Private Sub esercizio03()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            p_cons8("Colora di verde 2 terzi di queste palline e poi premi 'Invio'.", 110, 12, 12, 1, True, "Per colorare le palline di verde bisogna muovere il puntatore sopra le palline gialle. Per ripristinare il colore precedente si schiaccia il pulsante destro del mouse e poi si passa il puntatore sulle palline verdi.", 2)

                            p_im2_tag(calc_posx(50, 50, 3, 6), calc_posy(200, 50, 3, 6), New Integer() {29}, New Integer() {1}, New Integer() {0})
                            p_im2_tag(calc_posx(50, 50, 3, 6), calc_posy(200, 50, 3, 6), New Integer() {28}, New Integer() {1}, New Integer() {0})

                            ' 12 is two thirds of 18: 18:3=6, then 6x2=12; the total 36 is
                            ' unchanged from esercizio01 because the grid is the same.
                            att_scambia_im_ok(12, 1, 36, True)

                        End If
                    Case Is > 1

                        att_scambia_im_ok(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Rispondi alle domande dei cartellini.", 110, 12, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                            ' The first array now has four entries with a larger fourth one, where
                            ' exercises 1 and 2 pass a single value; the fourth card carries the
                            ' longer two-step text.
                            p_t_7({30, 30, 30, 50}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 35, 4, 1), New Object() {"Quante sono tutte le palline? ..", "Quante sono le palline che hai colorato? ..", "Allora 2 terzi di 18 è uguale a ..", "Per calcolare 2 terzi di 18 si fa una divisione: 18:3=6 e poi si moltiplica per 2 cioè 6x2=.."}, 12, {Color.Yellow})

                            ' The last three cards all expect 12, since the fourth card already
                            ' shows the partial result 6 and only asks for 6x2.
                            att_scrivi_tab_mezzo_t_6({"18", "12", "12", "12"}, {1, 2, 3, 4}, TableData, {"", "", "", ""}, {2, 2, 2, 2}, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Two thirds of 24 balls on the 4 by 6 grid: 24:3=8, then 8x2=16.
    ''' </summary>
    Private Sub esercizio04()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            p_cons8("Colora di verde 2 terzi di queste palline e poi premi 'Invio'.", 110, 12, 12, 1, True, "Per colorare le palline di verde bisogna muovere il puntatore sopra le palline gialle. Per ripristinare il colore precedente si schiaccia il pulsante destro del mouse e poi si passa il puntatore sulle palline verdi.", 2)

                            p_im2_tag(calc_posx(50, 50, 4, 6), calc_posy(200, 50, 4, 6), New Integer() {29}, New Integer() {1}, New Integer() {0})
                            p_im2_tag(calc_posx(50, 50, 4, 6), calc_posy(200, 50, 4, 6), New Integer() {28}, New Integer() {1}, New Integer() {0})

                            ' 16 is two thirds of 24 and 48 is twice 24.
                            att_scambia_im_ok(16, 1, 48, True)

                        End If
                    Case Is > 1

                        att_scambia_im_ok(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Rispondi alle domande dei cartellini.", 110, 12, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                            p_t_7({30, 30, 30, 50}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 35, 4, 1), New Object() {"Quante sono tutte le palline? ..", "Quante sono le palline che hai colorato? ..", "Allora 2 terzi di 24 è uguale a ..", "Per calcolare 2 terzi di 24 si fa una divisione: 24:3=8 e poi moltiplichi per 2 cioè 8x2= .."}, 12, {Color.Yellow})

                            att_scrivi_tab_mezzo_t_6({"24", "16", "16", "16"}, {1, 2, 3, 4}, TableData, {"", "", "", ""}, {2, 2, 2, 2}, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' One exercise with four steps, each showing a single fraction of a number; every value that
    ''' changes per step is picked with Choose(CurrentExercise, ...) from four parallel options.
    ''' </summary>
    Private Sub esercizio05()

        Select Case CurrentExercise
            Case 1, 2, 3, 4

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            Dim exe_1 As Object = Nothing

                            ' Step 1 gets the long instruction that points to the help text; steps
                            ' 2 to 4 get a short one.
                            If CurrentExercise = 1 Then exe_1 = "Scrivi il risultato di questa operazione e poi premi 'Invio'; se non capisci leggi l'aiuto scritto sotto l'operazione."
                            If CurrentExercise > 1 Then exe_1 = "Calcola il risultato dell'operazione."

                            p_cons8(exe_1, 120, 18, 12, 8, True, spieg_scrivi_tab_t_3, 1)

                            ' Choose takes the numerator and denominator by step: for
                            ' CurrentExercise 4 it picks "3" and "5", paired below with "di 30 = "
                            ' and the answer 18 (30:5=6, 6x3=18).
                            p_fraz_t7_2(200, 194, 50, 25, Choose(CurrentExercise, "1", "1", "2", "3"), Choose(CurrentExercise, "3", "5", "3", "5"), Color.Yellow, New Font("Arial", 14 * FontScale, FontStyle.Bold), Color.Black)

                            p_t6({36}, {140}, {Choose(CurrentExercise, "di 24 = ", "di 30 = ", "di 24 = ", "di 30 = ")}, {251}, {201}, {Color.Yellow}, {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            ' The border of the answer box is removed right after p_t6 creates it.
                            t6_t(1).borderstyle = 0

                            p_l({60}, {200}, {""}, {195}, {190}, {Color.Yellow}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black})
                            lt(1).SendToBack()

                            ' The help line under the operation changes with the step and states
                            ' the division, and the multiplication for steps 3 and 4.
                            p_l1_11({100}, {200}, {Choose(CurrentExercise, "Per calcolare  1/3 (1 terzo) di 24 devi fare 24:3", "Per calcolare  1/5 (1 quinto) di 30 devi fare 30:5", "Per calcolare  2/3 (2 terzi) di 24 devi fare 24:3 e poi moltiplicare 2", "Per calcolare  3/5 (3 quinti) di 30 devi fare 30:5 e poi moltiplicare per 3")}, {195}, {250}, New Font() {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.Cyan}, {Color.Transparent})

                            ' Expected answers by step: 24:3=8, 30:5=6, 2 thirds of 24=16, 3
                            ' fifths of 30=18.
                            att_scrivi_tab_t_3({Choose(CurrentExercise, "8", "6", "16", "18")}, {1}, t6_t, True)

                        End If
                    Case Is > 1

                        ' Later sub-steps call the checker with zeros instead of a new answer.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Shows six fractions of 24 or 30 at once on a 3 by 2 grid and checks all six answer boxes
    ''' together.
    ''' </summary>
    Private Sub esercizio06()

        Select Case CurrentExercise
            Case 1, 2, 3, 4

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            p_cons8("Metti il risultato a queste operazioni.", 120, 18, 12, 8, True, spieg_scrivi_tab_t_3, 1)

                            ' Six positions from a 3 by 2 grid; they are indexed from 0 in the
                            ' loop below, while the control arrays that follow are indexed from 1.
                            Dim x_o = calc_posx(45, 250, 3, 2)
                            Dim y_o = calc_posy(144, 150, 3, 2)

                            For c = 0 To 5
                                ' The two arrays pair by index into 1/3, 2/3, 1/4, 3/4, 1/6 and
                                ' 5/6.
                                p_fraz_t7_2(x_o(c), y_o(c), 50, 25, New String() {"1", "2", "1", "3", "1", "5"}(c), New String() {"3", "3", "4", "4", "6", "6"}(c), Color.Yellow, New Font("arial", 14 * FontScale, FontStyle.Bold), Color.Black)
                            Next


                            ' The loops assume six fractions and twelve t7_t entries, two per
                            ' fraction; changing the number of fractions means updating these
                            ' bounds too.
                            For LoopIndex = 1 To 6
                                SetTwoLabels(LoopIndex).SendToBack()
                            Next

                            For LoopIndex = 1 To 12
                                t7_t(LoopIndex).textalign = 2
                            Next

                            For LoopIndex = 1 To 12
                                t7_t(LoopIndex).borderstyle = 0
                            Next

                            ' The six blank yellow labels start 5 pixels left and 4 pixels above
                            ' each fraction (40 versus 45, 140 versus 144) on the same grid
                            ' spacing.
                            p_l({60}, {200}, {"", "", "", "", "", ""}, calc_posx(40, 250, 3, 2), calc_posy(140, 150, 3, 2), {Color.Yellow}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black})

                            For LoopIndex = 1 To 6
                                lt(LoopIndex).SendToBack()
                            Next

                            ' The "di ... =" boxes sit 52 pixels right and 8 pixels below each
                            ' fraction (97 versus 45, 152 versus 144); the first four read 24 and
                            ' the last two 30.
                            p_t6({36}, {140}, New Object() {"di 24 = ", "di 24 = ", "di 24 = ", "di 24 = ", "di 30 = ", "di 30 = "}, calc_posx(97, 250, 3, 2), calc_posy(152, 150, 3, 2), {Color.Yellow}, {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            For LoopIndex = 1 To 6
                                t6_t(LoopIndex).borderstyle = 0
                            Next


                            ' Answers in grid order: 24:3=8, 8x2=16, 24:4=6, 6x3=18, 30:6=5,
                            ' 5x5=25.
                            att_scrivi_tab_t_3({"8", "16", "6", "18", "5", "25"}, {1, 2, 3, 4, 5, 6}, t6_t, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Three steps computing 3/4 of 132: a long division 132:4=33 on a squared grid, then 33x3=99,
    ''' then writing 99 in the yellow box built in step 1.
    ''' </summary>
    Private Sub esercizio07()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            Dim nome = "Calcola il risultato di questa frazione; esegui la divisione sul quadrettato ricordandoti di mettere il resto anche se è zero. Per scrivere sul quadrettato leggi le istruzioni a fianco."
                            Dim istru = spieg_operaz

                            p_cons8(nome, 120, 14, 12, 1, True, istru, 1)

                            p_fraz_t7_2(200, 194, 50, 25, "3", "4", Color.Yellow, New Font("Arial", 14 * FontScale, FontStyle.Bold), Color.Black)

                            ' Choose gets a single option here, which works because this branch
                            ' only runs when CurrentExercise is 1.
                            p_t6({36}, {140}, {Choose(CurrentExercise, "di 132 = ")}, {251}, {201}, {Color.Yellow}, {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            p_l({60}, {200}, {""}, {195}, {190}, {Color.Yellow}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black})
                            lt(1).SendToBack()

                            ' The dividend digits, ":" and "=" go on row 2 in columns 2 to 7, so
                            ' the quotient starts in column 8.
                            p_operaz(20, 300, 30, 30, 10, 5, New String() {"1", "3", "2", ":", "4", "="}, New Integer() {2, 3, 4, 5, 6, 7}, New Integer() {2, 2, 2, 2, 2, 2}, {}, {}, {}, 18, 1)
                            Dim testo_fine = "Scrivi il risultato"
                            ' Expected digits of the division: first quotient digit 3 (13:4),
                            ' remainder 1, the 2 brought down to make 12, second quotient digit 3,
                            ' final remainder 0.
                            Dim Label() As String = {"3", "1", "2", "3", "0"}
                            ' Read by index with the labels above, as column and row like the
                            ' integer arrays given to p_operaz: the quotient digits go at columns
                            ' 8 and 9 on row 2, and the 1 and 2 go at columns 3 and 4 on row 3.
                            Dim A() As Integer = {8, 3, 4, 9, 4}
                            Dim B() As Integer = {2, 3, 3, 2, 4}
                            Dim diff() As Integer = {0}
                            Dim testo_finale_nome() As Object = {testo_fine}
                            Dim diff2() As Integer = {0}
                            Dim pos_x = 10
                            Dim pos_y = 5
                            ' The last argument is 0 for the division here and 1 (costante) for
                            ' the multiplication in step 2.
                            Dim c_o = 0
                            att_operaz(Label, A, B, diff, testo_finale_nome, diff2, pos_x, pos_y, c_o)

                        End If
                    Case Is > 1

                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            ' Step 2 hides the first 50 op_t entries instead of calling
                            ' scarica_es, so the fraction and answer box from step 1 stay on the
                            ' form for step 3.
                            For LoopIndex = 1 To 50
                                op_t(LoopIndex).visible = False
                            Next

                            Dim nome = "Ora moltiplica per 3."
                            Dim istru = spieg_operaz

                            p_cons8(nome, 120, 18, 12, 1, True, istru, 1)

                            ' Lays out 33 on row 2, then "x", "3" and "=" across rows 2 and 3,
                            ' starting at x=350 to the right of the hidden division grid.
                            p_operaz(350, 300, 30, 30, 5, 5, New String() {"3", "3", "x", "3", "="}, New Integer() {2, 3, 4, 3, 4}, New Integer() {2, 2, 2, 3, 3}, New Integer() {2}, New Integer() {4}, New Integer() {3}, 18, 1)

                            ' Both line labels are brought forward so the controls just added by
                            ' p_operaz do not cover them.
                            LineLabels(1).bringtofront()
                            LineLabels(2).bringtofront()
                            Dim testo_fine = "Scrivi il risultato"
                            ' 33x3=99, with digits expected on row 4 at column 3 and then column
                            ' 2, units first.
                            Dim Label() As String = {"9", "9"}
                            Dim A() As Integer = {3, 2}
                            Dim B() As Integer = {4, 4}
                            Dim diff() As Integer = {0}
                            Dim testo_finale_nome() As Object = {testo_fine}
                            Dim diff2() As Integer = {0}
                            Dim pos_x = 5
                            Dim pos_y = 5
                            Dim costante = 1
                            att_operaz(Label, A, B, diff, testo_finale_nome, diff2, pos_x, pos_y, costante)
                        End If

                    Case Is > 1

                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 3

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Scrivi il risultato dell'operazione nel cartellino giallo.", 120, 18, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                            ' Step 3 creates no box of its own: it checks "99" in the t6_t box
                            ' that step 1 built next to "di 132 = ", so steps must run in order 1,
                            ' 2, 3.
                            att_scrivi_tab_t_3(New Object() {"99"}, {1}, t6_t, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Same three steps as esercizio07 for 5/7 of 315: 315:7=45, then 45x5=225.
    ''' </summary>
    Private Sub esercizio08()

        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            scarica_es()

                            Dim nome = "Calcola il risultato di questa frazione; esegui la divisione sul quadrettato ricordandoti di mettere il resto anche se è zero. Per scrivere sul quadrettato leggi le istruzioni a fianco."
                            Dim istru = spieg_operaz

                            p_cons8(nome, 120, 14, 12, 1, True, istru, 1)

                            p_fraz_t7_2(200, 194, 50, 25, "5", "7", Color.Yellow, New Font("Arial", 14 * FontScale, FontStyle.Bold), Color.Black)

                            ' The answer box is 180 wide here against 140 in esercizio07, and the
                            ' label behind it is 240 against 200.
                            p_t6({36}, {180}, {Choose(CurrentExercise, "di 315 = ")}, {251}, {201}, {Color.Yellow}, {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            p_l({60}, {240}, {""}, {195}, {190}, {Color.Yellow}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black})

                            lt(1).SendToBack()

                            p_operaz(20, 300, 30, 30, 10, 5, New String() {"3", "1", "5", ":", "7", "="}, New Integer() {2, 3, 4, 5, 6, 7}, New Integer() {2, 2, 2, 2, 2, 2}, {}, {}, {}, 18, 1)
                            Dim testo_fine = "Scrivi il risultato"
                            ' Division digits: 31:7 gives 4, remainder 3, the 5 brought down makes
                            ' 35, 35:7 gives 5, remainder 0.
                            Dim Label() As String = {"4", "3", "5", "5", "0"}
                            Dim A() As Integer = {8, 3, 4, 9, 4}
                            Dim B() As Integer = {2, 3, 3, 2, 4}
                            Dim diff() As Integer = {0}
                            Dim testo_finale_nome() As Object = {testo_fine}
                            Dim diff2() As Integer = {0}
                            Dim pos_x = 10
                            Dim pos_y = 5
                            Dim c_o = 0
                            att_operaz(Label, A, B, diff, testo_finale_nome, diff2, pos_x, pos_y, c_o)

                        End If
                    Case Is > 1

                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            For LoopIndex = 1 To 50
                                op_t(LoopIndex).visible = False
                            Next

                            Dim nome = "Ora moltiplica per 5."
                            Dim istru = spieg_operaz

                            p_cons8(nome, 120, 18, 12, 1, True, istru, 1)

                            ' 45 sits in columns 3 and 4, one column further right than 33 in
                            ' esercizio07, so the grid width passed is 6 instead of 5.
                            p_operaz(350, 300, 30, 30, 6, 5, New String() {"4", "5", "x", "5", "="}, New Integer() {3, 4, 5, 4, 5}, New Integer() {2, 2, 2, 3, 3}, New Integer() {2}, New Integer() {4}, New Integer() {4}, 18, 1)

                            LineLabels(1).bringtofront()
                            LineLabels(2).bringtofront()
                            Dim testo_fine = "Scrivi il risultato"
                            ' 45x5=225, with digits expected on row 4 right to left: 5 at column
                            ' 4, 2 at column 3, 2 at column 2.
                            Dim Label() As String = {"5", "2", "2"}
                            Dim A() As Integer = {4, 3, 2}
                            Dim B() As Integer = {4, 4, 4}
                            Dim diff() As Integer = {0}
                            Dim testo_finale_nome() As Object = {testo_fine}
                            Dim diff2() As Integer = {0}
                            Dim pos_x = 6
                            Dim pos_y = 5
                            Dim costante = 1
                            att_operaz(Label, A, B, diff, testo_finale_nome, diff2, pos_x, pos_y, costante)
                        End If

                    Case Is > 1

                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 3

                Select Case sotto_es
                    Case 1

                        Dim aaaa = memorizza(, , , , , , , , , , , True)
                        Dim s_pre = memorizza(, , , , , , , , , , , , , True)

                        If aaaa = "inizio" Then

                            p_cons8("Scrivi il risultato dell'operazione nel cartellino giallo.", 120, 18, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                            ' 225 is 5/7 of 315, checked in the t6_t box from step 1.
                            att_scrivi_tab_t_3(New Object() {"225"}, {1}, t6_t, True)

                        End If
                    Case Is > 1

                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Exercises 9 to 12 have no steps; prep_int gives them a count of 0 and ult_eserc stops at 8.
    ''' </summary>
    Private Sub esercizio09()

    End Sub

    Private Sub esercizio10()

    End Sub

    Private Sub esercizio11()

    End Sub

    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' Uses the visibility of the result panel to choose between drawing the screen and resuming:
    ''' with the panel visible, n_intervento is reset, everything is cleared with scarica_tutto, and
    ''' ritorno rebuilds the current exercise.
    ''' </summary>
    Public Sub inizio()

        Select Case My.Forms.MainForm.ResultPanel.Visible
            Case False

                p_schermo()

            Case True

                n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select

    End Sub

    ''' <summary>
    ''' Prepares a run: fills the number of steps for each exercise, sets the last exercise, and
    ''' puts exercise, step and sub-step counters back to 1 before calling prep_intervento.
    ''' </summary>
    Public Sub prep_int()

        ' Each value is the number of CurrentExercise steps an exercise is given; for example,
        ' exercise 7 gets 3 for its divide, multiply and write steps, and exercises 9 to 12 get 0.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 4
        eserc(6) = 1
        eserc(7) = 3
        eserc(8) = 3
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' 8 is the last exercise with content and is also used by ritorno to compute the count
        ' shown on the form.
        ult_eserc = 8

        ' The counters are reset before prep_intervento so that it starts from exercise 1, step 1,
        ' sub-step 1.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()

    End Sub

    Public Sub ritorno_int()

        ritorno()

    End Sub

    ''' <summary>
    ''' Shows how many exercises are left and runs the one selected by esercx; the chosen procedure
    ''' then reads CurrentExercise and sotto_es itself.
    ''' </summary>
    Private Sub ritorno()

        ' The integer is converted to text on assignment; with esercx 3 and ult_eserc 8 the
        ' counter shows 5.
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx

        ' Values of esercx outside 1 to 12 match no case and run nothing.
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
